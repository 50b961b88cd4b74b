'The window of Compras > Lista de Ventas; nothing in the code says what it lists, so it is a plain window.
Public Class PurchaseSaleOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Public Property warehouse_id As Integer

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "PurchaseSaleOrderList"
        Me.Text = "Lista de Ventas"
    End Sub
End Class
