Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("FenroVan")>
<Assembly: AssemblyProduct("FenroVan")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("FenroVan.Tests")>
