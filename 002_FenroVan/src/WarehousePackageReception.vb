'Window opened by the menu item "Recibir Paquetes": no code of the program needs more of it than to open.
Public Class WarehousePackageReception
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePackageReception"
        Me.Text = "Recibir Paquetes"
    End Sub
End Class
