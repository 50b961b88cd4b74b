'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class PurchaseSaleOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Public Property warehouse_id As Integer

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "PurchaseSaleOrderList"
        Me.Text = "Lista de Ventas"
    End Sub
End Class
