'Window opened by the menu item "Listado Recepcion Paquetes": no code of the program needs more of it than to open.
Public Class WarehousePackageReceptionList
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePackageReceptionList"
        Me.Text = "Listado Recepcion Paquetes"
    End Sub
End Class
