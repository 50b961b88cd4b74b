' Sends outbound orders and a purchase-order receipt to remote warehouse services, and returns
' True when the caller may continue or False on failure. _sendCti builds a SOAP envelope by string
' concatenation, posts it to a URL stored in m_configuration and reads the reply's id element.
' _sendCtiCargowise and _sendCtiCargowiseOC fill wsCTIService request objects, serialize them to
' JSON and post them to paths under the CtiCargowiseHost app setting. Each method passes the
' payload and the reply or exception text to _addRequestTrack, and on failure adds an (id,
' "ERROR", message) row to WarehouseDeliveryOrderListLog.DataGridView1.
Imports System.IO
Imports System.Xml
Imports MySqlConnector
Imports System.Runtime.Serialization.Json
Module ModelDropshippingCtiGroup
    ''' <summary>
    ''' Returns True when the service replies with id "1" or with a description that mentions the
    ''' mail error, and False for any other reply or any exception thrown inside the Try. seller_sku
    ''' and zpl_code play no part in the request.
    ''' </summary>
    Public Function _sendCti(sale_order_id, seller_sku, quantity, tracking_number, base64_tracking_number, carrier_name, is_kit, KitItems, zpl_code, product_id) As Boolean
        ' _continue is a Boolean, so the assignments of 1 and 0 here and below store True and
        ' False.
        Dim doc As New XmlDocument, _continue As Boolean = 1
        Dim responseFromServer,
            XMLData,
            url_content As String
        Dim myHttpWebRequest As System.Net.WebRequest
        Dim myHttpWebResponse As System.Net.WebResponse = Nothing
        Dim responseStream As IO.Stream = Nothing
        Dim responseStreamReader As IO.StreamReader = Nothing
        Dim cmd As New MySqlCommand("")

        ' The endpoint lookup and the envelope building come before the Try, so a failure in
        ' _execScalar or a missing KitItems column reaches the caller as an exception and is not
        ' logged to the grid.
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_CTIGROUP';"
        url_content = _execScalar(cmd)

        XMLData =
            "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:tem=""http://tempuri.org/"">
                   <soapenv:Header/>
                   <soapenv:Body>
                      <tem:InsertarPedidos>
                         <tem:pedido>
                            <tem:sale_order_id>" & _xmlText(sale_order_id) & "</tem:sale_order_id>
                            <tem:items>"

        ' A kit sends one Items element for each component row rather than the ordered product.
        ' Component SKUs are lower-cased, and each quantity is multiplied by the order quantity: a
        ' component with P_quantity 2 on an order of 3 is sent as 6.
        If is_kit = 1 Then
            For x = 0 To KitItems.Tables(0).Rows.Count - 1 Step 1
                XMLData &=
                    "<tem:Items>
                                    <tem:sku>" & _xmlText(LCase(KitItems.Tables(0).Rows(x).Item("P_kit_product_id"))) & "</tem:sku>
                                    <tem:quantity>" & KitItems.Tables(0).Rows(x).Item("P_quantity") * quantity & "</tem:quantity>
                                </tem:Items>"
            Next
        Else
            ' A single product is sent under product_id, not seller_sku, with its case unchanged.
            XMLData &=
                    "<tem:Items>
                                    <tem:sku>" & _xmlText(product_id) & "</tem:sku>
                                    <tem:quantity>" & quantity & "</tem:quantity>
                                </tem:Items>"
        End If
        XMLData &=
                        "</tem:items>
                        <tem:tracking_number>" & _xmlText(tracking_number) & "</tem:tracking_number>
                        <tem:tracking>" & base64_tracking_number & "</tem:tracking>
                        <tem:carrier>" & _xmlText(carrier_name) & "</tem:carrier>
                        </tem:pedido>
                    </tem:InsertarPedidos>
                </soapenv:Body>
            </soapenv:Envelope>"

        Try
            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(XMLData)
            ' ServicePointManager is process-wide, so from here on every HTTPS request in the
            ' process, including those from the other two senders, is accepted only when
            ' ValidateServerCertificate returns True.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

            myHttpWebRequest = System.Net.WebRequest.Create(url_content)
            myHttpWebRequest.Headers.Add("SOAPAction", "http://tempuri.org/InsertarPedidos")
            myHttpWebRequest.ContentType = "text/xml; charset=utf-8"
            ' ContentLength must be the UTF-8 byte count, not the string length: an "ñ" in a SKU
            ' counts as one character but two bytes.
            myHttpWebRequest.ContentLength = bytes.Length
            myHttpWebRequest.Method = "POST"

            Dim stOut As Stream = myHttpWebRequest.GetRequestStream()
            stOut.Write(bytes, 0, bytes.Length)
            stOut.Close()

            myHttpWebResponse = myHttpWebRequest.GetResponse()
            responseStream = myHttpWebResponse.GetResponseStream()
            responseStreamReader = New System.IO.StreamReader(responseStream)

            responseFromServer = responseStreamReader.ReadToEnd()

            ' The exchange is recorded before parsing, so replies that are not valid XML are still
            ' kept.
            _addRequestTrack(XMLData, responseFromServer, "0", sale_order_id, "CTI")

            doc.LoadXml(responseFromServer)

            Dim id As String
            Dim description As String
            Dim row()

            ' Only the first element named id is read, from anywhere in the reply. If there is
            ' none, Item(0) is Nothing and the NullReferenceException ends in the general Catch,
            ' which returns False.
            id = doc.GetElementsByTagName("id").Item(0).InnerXml
            If Not id = "1" Then
                description = doc.GetElementsByTagName("description").Item(0).InnerXml
                ' A rejection whose description contains this text is still treated as success, so
                ' the order goes ahead and nothing is added to the grid.
                If InStr(1, description, "ERROR AL ENVIAR MAIL") > 0 Or
                        InStr(1, description, "ERROR AL ENVIAR MAIL") Then
                    _continue = 1
                Else
                    row = New String() {sale_order_id, "ERROR", doc.GetElementsByTagName("description").Item(0).InnerXml}
                    ' Grid rows always have three cells: the order id, the literal "ERROR" and the
                    ' message text.
                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
                    _continue = 0
                End If
            Else
                _continue = 1
            End If

            Return _continue
        Catch err As System.Net.WebException
            _addRequestTrack(XMLData, err.ToString, "0", sale_order_id, "CTI")
            ' A WebException for an HTTP error status carries its own response, which is closed
            ' here because the Finally block only knows about myHttpWebResponse.
            If err.Response IsNot Nothing Then err.Response.Close()
            Dim row() = New String() {sale_order_id, "ERROR", err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        Catch Err As Exception
            _addRequestTrack(XMLData, Err.ToString, "0", sale_order_id, "CTI")
            Dim row() = New String() {sale_order_id, "ERROR", Err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        Finally
            ' Finally also runs after the Return statements above, so the reader, stream and
            ' response are released on every path that gets this far.
            If responseStreamReader IsNot Nothing Then responseStreamReader.Close()
            If responseStream IsNot Nothing Then responseStream.Close()
            If myHttpWebResponse IsNot Nothing Then myHttpWebResponse.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sends the same order data as _sendCti, but as a JSON OrderRequest with fixed cliente_id and
    ''' tracking_number sent as num_guia. base64_tracking_number, zpl_code and seller_sku are not
    ''' used.
    ''' </summary>
    Public Function _sendCtiCargowise(sale_order_id, seller_sku, quantity, tracking_number, base64_tracking_number, carrier_name, is_kit, KitItems, zpl_code, product_id) As Boolean
        Dim _continue As Boolean = 1
        Dim responseFromServer,
            XMLData,
            url As String
        Dim myHttpWebRequest As System.Net.WebRequest
        Dim myHttpWebResponse As System.Net.WebResponse
        Dim responseStream As IO.Stream
        Dim responseStreamReader As IO.StreamReader
        XMLData = ""

        ' Carrier names are normalized before sending, for example "99 Minutos Express" becomes
        ' "99 MINUTOS" and "Fedex Ground" becomes "FEDEX". Contains is case-sensitive, so "FEDEX
        ' GROUND" is sent unchanged.
        If carrier_name.ToString().Contains("99") Then
            carrier_name = "99 MINUTOS"
        End If

        If carrier_name.ToString().Contains("Fedex") Or carrier_name.ToString().Contains("FedEx Express Saver") Then
            carrier_name = "FEDEX"
        End If

        Try
            Dim items() As MerchantBLLWinForm.wsCTIService.ItemsRequest
            If is_kit = 1 Then
                ' VB array bounds are upper indexes, so Count - 1 gives Count slots: 3 kit rows
                ' make an array indexed 0 to 2.
                items = New MerchantBLLWinForm.wsCTIService.ItemsRequest(CInt(KitItems.Tables(0).Rows.Count - 1)) {}
                For x = 0 To KitItems.Tables(0).Rows.Count - 1 Step 1
                    Dim item As New MerchantBLLWinForm.wsCTIService.ItemsRequest
                    item.SKU = LCase(KitItems.Tables(0).Rows(x).Item("P_kit_product_id"))
                    ' The multiplication works as in _sendCti: component quantity times order
                    ' quantity.
                    item.Cantidad = KitItems.Tables(0).Rows(x).Item("P_quantity") * quantity
                    items(x) = item
                Next
            Else
                items = New MerchantBLLWinForm.wsCTIService.ItemsRequest(0) {}
                Dim item As New MerchantBLLWinForm.wsCTIService.ItemsRequest
                ' Here, unlike the SOAP path, the single product's SKU is also lower-cased.
                item.SKU = LCase(product_id)
                item.Cantidad = quantity
                items(0) = item
            End If

            Dim order_request As New MerchantBLLWinForm.wsCTIService.OrderRequest With
                {.sale_order_id = sale_order_id,
                .num_guia = tracking_number,
                .cliente_id = "FENROLOR",
                .carrier = carrier_name,
                .items = items}

            ' DataContractJsonSerializer writes UTF-8 into the MemoryStream, and those bytes are
            ' decoded to a string only so _addRequestTrack can record it before they are encoded
            ' again for sending.
            Dim serialize As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(MerchantBLLWinForm.wsCTIService.OrderRequest))
            Dim ms As IO.MemoryStream = New IO.MemoryStream()
            serialize.WriteObject(ms, order_request)
            XMLData = System.Text.Encoding.UTF8.GetString(ms.ToArray, 0, ms.Length)
            url = System.Configuration.ConfigurationManager.AppSettings("CtiCargowiseHost") & "/CTIService.svc/Order"

            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(XMLData)

            myHttpWebRequest = System.Net.WebRequest.Create(url)
            myHttpWebRequest.Headers.Add("SOAPAction", "http://tempuri.org/ICTIService/Order")
            myHttpWebRequest.ContentType = "application/json"
            myHttpWebRequest.ContentLength = bytes.Length
            myHttpWebRequest.Method = "POST"

            Dim stOut As Stream = myHttpWebRequest.GetRequestStream()
            stOut.Write(bytes, 0, bytes.Length)
            stOut.Close()

            myHttpWebResponse = myHttpWebRequest.GetResponse()
            responseStream = myHttpWebResponse.GetResponseStream()
            responseStreamReader = New System.IO.StreamReader(responseStream)

            responseFromServer = responseStreamReader.ReadToEnd()

            _addRequestTrack(XMLData, responseFromServer, "0", sale_order_id, "CTI-CargoWise")
            Dim row()

            ' Any reply containing "Error" (matched with case) counts as a failure. Otherwise the
            ' order is accepted whatever the rest of the body says.
            If responseFromServer.Contains("Error") Then
                row = New String() {sale_order_id, "ERROR", responseFromServer}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
                _continue = 0
            Else
                _continue = 1
            End If

            ' The response objects are closed only on this success path; there is no Finally block
            ' in this method.
            responseStream.Close()
            responseStreamReader.Close()
            myHttpWebResponse.Close()
            Return _continue
        Catch err As System.Net.WebException
            _addRequestTrack(XMLData, err.ToString, "0", sale_order_id, "CTI-CargoWise")
            Dim row() = New String() {sale_order_id, "ERROR", err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        Catch Err As Exception
            _addRequestTrack(XMLData, Err.ToString, "0", sale_order_id, "CTI-CargoWise")
            Dim row() = New String() {sale_order_id, "ERROR", Err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        End Try

    End Function

    ''' <summary>
    ''' Accepts a server certificate only when the TLS policy check found no errors at all.
    ''' </summary>
    Function ValidateServerCertificate(ByVal sender As Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Sends a receipt for a purchase order. Its items come from product_id and quantity in
    ''' ds_productos.Tables(0), and container is sent both as the only container number and as
    ''' pedimento. It returns True unless the reply contains "Error" or an exception occurs.
    ''' </summary>
    Public Function _sendCtiCargowiseOC(ds_productos, container, carrier_name, purcharse_order_id) As Boolean
        Dim _continue As Boolean = 1
        Dim responseFromServer,
            XMLData,
            url As String
        Dim myHttpWebRequest As System.Net.WebRequest
        Dim myHttpWebResponse As System.Net.WebResponse
        Dim responseStream As IO.Stream
        Dim responseStreamReader As IO.StreamReader
        Dim row()
        Dim ds As DataSet
        XMLData = ""

        Try
            ds = ds_productos
            Dim items() As MerchantBLLWinForm.wsCTIService.ItemsRequest
            ' A table with more than one row is copied row by row. Otherwise only Rows(0) is read,
            ' so an empty table raises an exception that the general Catch logs before returning
            ' False.
            If ds.Tables(0).Rows.Count > 1 Then
                items = New MerchantBLLWinForm.wsCTIService.ItemsRequest(CInt(ds.Tables(0).Rows.Count - 1)) {}
                For x = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                    Dim item As New MerchantBLLWinForm.wsCTIService.ItemsRequest
                    item.SKU = LCase(ds.Tables(0).Rows(x).Item("product_id"))
                    item.Cantidad = ds.Tables(0).Rows(x).Item("quantity")
                    items(x) = item
                Next
            Else
                items = New MerchantBLLWinForm.wsCTIService.ItemsRequest(0) {}
                Dim item As New MerchantBLLWinForm.wsCTIService.ItemsRequest
                item.SKU = LCase(ds.Tables(0).Rows(0).Item("product_id"))
                item.Cantidad = CInt(ds.Tables(0).Rows(0).Item("quantity"))
                items(0) = item
            End If

            Dim containers() As MerchantBLLWinForm.wsCTIService.ContainersReceiptRequest = {
                New MerchantBLLWinForm.wsCTIService.ContainersReceiptRequest() With {.num_contenedor = container, .num_sello = "", .tipo_contenedor = ""}
            }
            ' Only carrier, items, container and purchase_order_id change from call to call; the
            ' rest are literal values, and eta is the local time at the moment of sending.
            Dim receipt_request As New MerchantBLLWinForm.wsCTIService.ReceiptRequest With {
                .cliente_id = "FENROLOR",
                .bl = "-",
                .carrier = carrier_name,
                .contenedores = containers,
                .eta = Date.Now,
                .factura = "XXX",
                .items = items,
                .master = "-",
                .pedimento = container,
                .po = "po",
                .purchase_order_id = purcharse_order_id,
                .supplier = "SYVENEX",
                .total_packages = 1,
                .total_pallets = 1,
                .total_units = 1,
                .vehicle_number = "-"
            }

            Dim serialize As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(MerchantBLLWinForm.wsCTIService.ReceiptRequest))
            Dim ms As IO.MemoryStream = New IO.MemoryStream()
            serialize.WriteObject(ms, receipt_request)
            XMLData = System.Text.Encoding.UTF8.GetString(ms.ToArray, 0, ms.Length)
            ' The receipt goes to the /Receipt path on the same CtiCargowiseHost base as orders,
            ' and is logged under its own "CTI-CargoWiseOC" tag with the purchase order id as its
            ' key.
            url = System.Configuration.ConfigurationManager.AppSettings("CtiCargowiseHost") & "/CTIService.svc/Receipt"

            Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(XMLData)

            myHttpWebRequest = System.Net.WebRequest.Create(url)
            myHttpWebRequest.Headers.Add("SOAPAction", "http://tempuri.org/ICTIService/Receipt")
            myHttpWebRequest.ContentType = "application/json"
            myHttpWebRequest.ContentLength = bytes.Length
            myHttpWebRequest.Method = "POST"

            Dim stOut As Stream = myHttpWebRequest.GetRequestStream()
            stOut.Write(bytes, 0, bytes.Length)
            stOut.Close()

            myHttpWebResponse = myHttpWebRequest.GetResponse()
            responseStream = myHttpWebResponse.GetResponseStream()
            responseStreamReader = New System.IO.StreamReader(responseStream)

            responseFromServer = responseStreamReader.ReadToEnd()

            _addRequestTrack(XMLData, responseFromServer, "0", purcharse_order_id, "CTI-CargoWiseOC")

            ' Failures are logged to the same delivery-order grid used for sales orders, with the
            ' purchase order id in the first cell.
            If responseFromServer.Contains("Error") Then
                row = New String() {purcharse_order_id, "ERROR", responseFromServer}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
                _continue = 0
            Else
                _continue = 1
            End If

            responseStream.Close()
            responseStreamReader.Close()
            myHttpWebResponse.Close()
            Return _continue
        Catch err As System.Net.WebException
            _addRequestTrack(XMLData, err.ToString, "0", purcharse_order_id, "CTI-CargoWiseOC")
            row = New String() {purcharse_order_id, "ERROR", err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        Catch Err As Exception
            _addRequestTrack(XMLData, Err.ToString, "0", purcharse_order_id, "CTI-CargoWiseOC")
            row = New String() {purcharse_order_id, "ERROR", Err.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            _continue = 0
            Return _continue
        End Try

    End Function

End Module
