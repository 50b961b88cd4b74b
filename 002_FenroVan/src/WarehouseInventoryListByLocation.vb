'Window opened by the menu item "Reporte x Ubicacion": no code of the program needs more of it than to open.
Public Class WarehouseInventoryListByLocation
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseInventoryListByLocation"
        Me.Text = "Reporte x Ubicacion"
    End Sub
End Class
