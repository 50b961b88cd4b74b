Imports MySqlConnector

Module ModelSales

    Public Function _addSaleOrderHeader(customer_id As Integer, sale_order_type_id As Integer, customer_branch_id As Integer, sale_order_status_id As Integer, carrier_id As Integer, shipping_id_number As String,
                                        total_price_tax_inc As Decimal, sale_devoluciones As Decimal, total_price_tax_exc As Decimal, shipment_provider As String, shipping_recipient As String,
                                        shipping_address1 As String, shipping_address2 As String, shipping_city As String, shipping_phone As String, shipping_status As String, comments As String,
                                        reference_order_number As String, quote_id As Integer, sale_currency_id As Integer, reference_order As String, country As String, sale_shipping_cost As String,
                                        shipping_zipcode As String) As Integer
        Throw New NotImplementedException("ModelSales._addSaleOrderHeader")
    End Function

    Public Sub _updSaleOrderHeader(customer_id As Integer, sale_order_type_id As Integer, customer_branch_id As Integer, sale_order_status_id As Integer, carrier_id As Integer, shipping_id_number As String,
                                   total_price_tax_inc As Decimal, sale_devoluciones As Decimal, total_price_tax_exc As Decimal, shipment_provider As String, shipping_recipient As String,
                                   shipping_address1 As String, shipping_address2 As String, shipping_city As String, shipping_phone As String, shipping_status As String, comments As String,
                                   reference_order_number As String, quote_id As Integer, sale_currency_id As Integer, reference_order As String, country As String, sale_order_id As String,
                                   sale_shipping_cost As String, shipping_zipcode As String)
        Throw New NotImplementedException("ModelSales._updSaleOrderHeader")
    End Sub

    Public Sub _addSaleOrderDetail(sale_order_id As Integer, product_id As String, quantity As String, reduction_amount As String, unit_price_tax_incl As String, reduction_percent As String,
                                   unit_price_tax_excl As String, sale_order_status_id As Integer, total_price_tax_excl As String)
        Throw New NotImplementedException("ModelSales._addSaleOrderDetail")
    End Sub

    Public Sub _updSaleOrderDetail(sale_order_detail_id As String, quantity As String, reduction_amount As String, unit_price_tax_incl As String, reduction_percent As String,
                                   unit_price_tax_excl As String, total_price_tax_excl As String)
        Throw New NotImplementedException("ModelSales._updSaleOrderDetail")
    End Sub

    Public Sub _updSaleOrderStatus(sale_order_id As String, sale_order_detail_id As String, sale_order_status_id As Integer)
        Throw New NotImplementedException("ModelSales._updSaleOrderStatus")
    End Sub

    Public Sub _addSaleTracking(sale_order_id As Integer, sale_order_detail_id As Integer, sale_order_status_id As Integer)
        Throw New NotImplementedException("ModelSales._addSaleTracking")
    End Sub

    Public Sub _updSaleOrderDropshipping(sale_order_id As String, location_id As Integer)
        Throw New NotImplementedException("ModelSales._updSaleOrderDropshipping")
    End Sub

    Public Sub _updateSaleOrderLocation_Kit(sale_order_id As String, location_barcode As String)
        Throw New NotImplementedException("ModelSales._updateSaleOrderLocation_Kit")
    End Sub
End Module
