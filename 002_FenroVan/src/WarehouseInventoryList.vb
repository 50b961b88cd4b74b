'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehouseInventoryList
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseInventoryList"
        Me.Text = "Inventario"
    End Sub
End Class
