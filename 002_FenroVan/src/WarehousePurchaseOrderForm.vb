'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehousePurchaseOrderForm
    Inherits Telerik.WinControls.UI.RadForm

    Public Property location_id As Integer

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePurchaseOrderForm"
        Me.Text = "Recepcion OC"
    End Sub
End Class
