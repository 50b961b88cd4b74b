'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehousePurchaseOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Public Property operator_id As Integer

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePurchaseOrderList"
        Me.Text = "Recepcion OC"
    End Sub
End Class
