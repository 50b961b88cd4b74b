Imports MySqlConnector

''' <summary>
''' Detail of one sale order line. The sales logs fill its fields and show it as a dialog; they
''' remove TabPage2 (kit) and TabPage3 (cart) when the line is no kit or the order no cart, and
''' say so in isKitLBL and isCartLBL. From here the user changes the payment method and reaches
''' the shipment screen; both write back into PaymentNameTxt and TrackingNumberTxt.
''' </summary>
Public Class SaleOrderDetailForm

    Private Sub SaleOrderDetailForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Components of the kit and the pieces each takes for this line's quantity.
        If Me.isKitLBL.Text = "1" Then
            Dim cmdKit As New MySqlCommand
            cmdKit.CommandText = "SELECT pk.kit_product_id AS SKU, p.seller_sku AS SellerSku, p.product_name AS Producto, pk.quantity AS CantidadKit, pk.quantity * @quantity AS Cantidad " &
                                 "FROM product_kit AS pk INNER JOIN product AS p ON p.product_id = pk.kit_product_id WHERE pk.product_id = @product_id ORDER BY pk.kit_id"
            cmdKit.Parameters.AddWithValue("@quantity", Me.QuantityTxt.Text)
            cmdKit.Parameters.AddWithValue("@product_id", Me.ProductIdTXT.Text)
            Me.KitGridView.DataSource = _GetDataTable(cmdKit)
        End If
        ' The lines of every order that ships in the same cart (same shipping_id_number).
        If Me.isCartLBL.Text = "1" Then
            Dim cmdCart As New MySqlCommand
            cmdCart.CommandText = "SELECT sale_order_id AS SO_iD, reference_order_number AS OrdenCanal, product_id AS SKU, seller_sku AS SellerSku, product_name AS Item, quantity AS Cant, " &
                                  "status_name AS EstatusMerchant, tracking_number AS TrackingNumber FROM mu_v_bitacoraventas_light WHERE shipping_id_number = @shipping_id_number ORDER BY sale_order_id, sale_order_detail_id"
            cmdCart.Parameters.AddWithValue("@shipping_id_number", Me.ShippingIdNumberTxt.Text)
            Me.CartGridView.DataSource = _GetDataTable(cmdCart)
        End If
    End Sub

    ''' <summary>
    ''' The callers use the default instance and remove tabs from it, so a closed dialog is
    ''' disposed and the next order gets a fresh one.
    ''' </summary>
    Private Sub SaleOrderDetailForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub ChangePayBtn_Click(sender As Object, e As EventArgs) Handles ChangePayBtn.Click
        SaleOrderDetailChangePayForm.SaleOrderIDTxt.Text = Me.SaleOrderIdTxt.Text
        SaleOrderDetailChangePayForm.ShowDialog()
        ' That dialog disposes itself instead of closing; under Mono this one then stays disabled.
        Me.Enabled = True
    End Sub

    Private Sub ShippmentBtn_Click(sender As Object, e As EventArgs) Handles ShippmentBtn.Click
        ShippmentList.SaleOrderIdLbl.Text = Me.SaleOrderIdTxt.Text
        ShippmentList.ProductIdLbl.Text = Me.ProductIdTXT.Text
        ShippmentList.ShowDialog()
    End Sub
End Class
