'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehousePickingList
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePickingList"
        Me.Text = "Picking List"
    End Sub
End Class
