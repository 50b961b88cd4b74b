'Requests of the CTI CargoWise service (Order, Receipt), serialised as JSON by member name.
Namespace Global.MerchantBLLWinForm.wsCTIService
    ''' <summary>
    ''' One requested line, a SKU and its quantity; OrderRequest and ReceiptRequest both carry
    ''' arrays of it.
    ''' </summary>
    Public Class ItemsRequest
        Public Property SKU As String
        Public Property Cantidad As Integer
    End Class

    ''' <summary>
    ''' An outbound order; since member names become the JSON keys, renaming a property here changes
    ''' what the service receives.
    ''' </summary>
    Public Class OrderRequest
        Public Property sale_order_id As String
        Public Property num_guia As String
        Public Property cliente_id As String
        Public Property carrier As String
        Public Property items As ItemsRequest()
    End Class

    ''' <summary>
    ''' One container of an inbound receipt, listed in ReceiptRequest.contenedores.
    ''' </summary>
    Public Class ContainersReceiptRequest
        Public Property num_contenedor As String
        Public Property num_sello As String
        Public Property tipo_contenedor As String
    End Class

    Public Class ReceiptRequest
        Public Property bl As String
        Public Property carrier As String
        Public Property cliente_id As String
        Public Property contenedores As ContainersReceiptRequest()
        ''' <summary>
        ''' The only date member of all these requests.
        ''' </summary>
        Public Property eta As Date
        Public Property factura As String
        Public Property items As ItemsRequest()
        Public Property master As String
        Public Property pedimento As String
        Public Property po As String
        Public Property purchase_order_id As String
        Public Property supplier As String
        ''' <summary>
        ''' Package, pallet and unit totals are whole numbers sent alongside the per-SKU items.
        ''' </summary>
        Public Property total_packages As Integer
        Public Property total_pallets As Integer
        Public Property total_units As Integer
        Public Property vehicle_number As String
    End Class
End Namespace
