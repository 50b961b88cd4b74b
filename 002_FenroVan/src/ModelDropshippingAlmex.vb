' Sends one sale order as a warehouse-output request to a SOAP service and reports whether it was
' accepted. _sendAlmex builds the envelope by string concatenation, reads the endpoint from the
' m_configuration table, posts the request, and parses the codigo and mensaje elements of the
' reply. Every failure path adds a row of order id, "ERROR" and a message to the
' WarehouseDeliveryOrderListLog grid and returns False. ValidateServerCertificate is installed
' process-wide as the TLS certificate callback before each post.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports MySqlConnector

Module ModelDropshippingAlmex
    ''' <summary>
    ''' Returns True only when the service answers with codigo "200". zpl_code and
    ''' base64_tracking_number carry the shipping label in one of two forms. A zpl_code of "0" marks
    ''' the base64 form as the one to send.
    ''' </summary>
    Public Function _sendAlmex(sale_order_id,seller_sku,quantity,tracking_number,base64_tracking_number,carrier_name,is_kit,KitItems,zpl_code) As Boolean
        Dim _responseString As String            
        Dim xml As New Xml.XmlDocument()
        Dim request As WebRequest
        Dim response As WebResponse
        Dim byteArrayPostData() As Byte
        Dim dataStream As IO.Stream
        Dim reader As IO.StreamReader
        Dim data As String
        Dim res As Boolean = True 
        Dim returnCode, returnDescription As String 
        Dim row() As String     
        Dim cmd As New MySqlCommand
        Dim endpoint As String

        ' Nothing is sent without a tracking number: an empty value or the literal "0" is logged
        ' to the grid and rejected before any envelope is built.
        If Len(tracking_number) <= 0 Or tracking_number = "0" Then
            row = New String() {sale_order_id,"ERROR","No se puede enviar, falta numero de guia"}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            res = False
            Return res
        End If

        ' zpl_code is inserted into the XML unescaped, so a bare ampersand would make the envelope
        ' malformed. Replacing it keeps the request parseable.
        zpl_code = Replace(zpl_code,"&","-")

        data = "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:ws=""http://ws.engine.ck.com/"">"
        data = data & "<soapenv:Header>"
        data = data & "<Usuario>YOUR_USER</Usuario>"
        data = data & "<Password>YOUR_PASSWORD</Password>"
        data = data & "</soapenv:Header>"

        data = data & "<soapenv:Body>"
        data = data & "<ws:requestOutputBean>"
        data = data & "<output>"

        data = data & "<direccion>"
        data = data & "<calle>Calle Ejemplo</calle>"
        data = data & "<colonia>Colonia Centro</colonia>"
        data = data & "<cp>00000</cp>"
        data = data & "<del_mun>Municipio Ejemplo</del_mun>"
        data = data & "<entreCalles>Calle Uno y Calle Dos</entreCalles>"
        data = data & "<estado>Estado Ejemplo</estado>"
        data = data & "<nombreRecibe>Tienda Ejemplo</nombreRecibe>"
        data = data & "<numeroExt>100</numeroExt>"
        data = data & "<numeroInt>A</numeroInt>"
        data = data & "<referencias>Porton Azul</referencias>"
        data = data & "<telefonoContacto1>55555555</telefonoContacto1>"
        data = data & "<telefonoContacto2>555555555</telefonoContacto2>"
        data = data & "</direccion>"

        data = data & "<idPedido>" & sale_order_id & "</idPedido>"

        ' A kit is sent as one partidaList per component row, numbered from 1. For example, a
        ' component with P_quantity 2 in an order of quantity 3 gives cantidad 6.
        If is_kit Then
            'Es un KIT
            For irem = 0 To (KitItems.Tables(0).Rows.Count - 1) Step 1                 
                data = data & "<partidaList>"
                data = data & "<cantidad>" & (KitItems.Tables(0).Rows(irem).Item("P_quantity") * quantity) & "</cantidad>"
                data = data & "<idPartida>" & (irem + 1) & "</idPartida>"
                data = data & "<skuId>" & _xmlText(LCase(KitItems.Tables(0).Rows(irem).Item("seller_sku"))) & "</skuId>"
                data = data & "</partidaList>"
            Next irem
        Else
            'No es un KIT    
            data = data & "<partidaList>"
            data = data & "<cantidad>" & quantity & "</cantidad>"
            data = data & "<idPartida>1</idPartida>"
            data = data & "<skuId>" & _xmlText(LCase(seller_sku)) & "</skuId>"
            data = data & "</partidaList>"
        End If

        data = data & "<idTipoSalida>5</idTipoSalida>"
        ' The delivery date is today's date on the local clock, written as year-month-day.
        data = data & "<fechaEntrega>" & Date.Now.ToString("yyyy-MM-dd") & "</fechaEntrega>"
        data = data & "<cuenta>YOUR_ACCOUNT_ID</cuenta>"
        
        ' Exactly one label form is filled: ZPL text in atributo1 with an empty guiaPdf, or, when
        ' zpl_code is "0", the base64 PDF in guiaPdf with an empty atributo1.
        If zpl_code <> "0" Then  
            data = data & "<atributo1>" & zpl_code & "</atributo1>"
            data = data & "<guiaPdf></guiaPdf>"
        Else
            data = data & "<atributo1></atributo1>"
            data = data & "<guiaPdf>" & base64_tracking_number & "</guiaPdf>"
        End If        
        
        data = data & "<guia>" & _xmlText(tracking_number) & "</guia>"
        data = data & "<claveTransporte>" & _xmlText(carrier_name) & "</claveTransporte>"
        data = data & "<referenciaSalidaCliente></referenciaSalidaCliente>"
        data = data & "<salidaPrioridad>1</salidaPrioridad>"
        data = data & "</output>"
        data = data & "</ws:requestOutputBean>"
        data = data & "</soapenv:Body>"
        data = data & "</soapenv:Envelope>"

        Try 

            byteArrayPostData = System.Text.Encoding.UTF8.GetBytes(data)
            ' The callback is set on ServicePointManager, so it applies to every later HTTPS
            ' request in the process, not only this one.
            ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

            cmd.CommandText = "SELECT `value` from m_configuration where `name` = 'ENDPOINT_ALMEX';"
            ' The endpoint is looked up on every call, so a change to the configuration row takes
            ' effect without a restart.
            endpoint = _execScalar(cmd)
            request = WebRequest.Create(endpoint)
            request.Headers.Add("SOAPAction", "")
            request.ContentType = "text/xml; charset=utf-8"
            ' The length is the UTF-8 byte count, not the string length, so accented characters in
            ' the order data are counted correctly.
            request.ContentLength = byteArrayPostData.Length 
            request.Method = "POST" 
            
            dataStream = request.GetRequestStream()
            dataStream.Write(byteArrayPostData, 0, byteArrayPostData.Length)
            dataStream.Close()
                
            response = request.GetResponse()
            dataStream = response.GetResponseStream()
            reader = New IO.StreamReader(dataStream)
            _responseString = reader.ReadToEnd()
            
            ' Request and raw response are recorded before parsing, so a reply that fails to load
            ' as XML is still tracked.
            _addRequestTrack(data, _responseString, "0", sale_order_id, "Almex")

            xml.LoadXml(_responseString)        
            ' If the reply has no codigo element, Item(0) is Nothing and the resulting exception
            ' is handled by the general Catch below.
            returnCode = xml.GetElementsByTagName("codigo").Item(0).InnerXml

            If returnCode = "200" Then
                res = True
            Else    
                returnDescription = xml.GetElementsByTagName("mensaje").Item(0).InnerXml
                row = New String() {sale_order_id,"ERROR",returnDescription}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row) 
                res = False
            End If

            Return res        

        Catch ex As WebException
            ' HTTP error statuses and connection failures arrive here. The full exception text is
            ' both tracked and shown in the grid.
            _addRequestTrack(data, ex.ToString, "0", sale_order_id, "Almex")
            row  = New String() {sale_order_id,"ERROR",ex.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row) 
            res = False
            Return res
        Catch ex As Exception
            _addRequestTrack(data, ex.ToString, "0", sale_order_id, "Almex")
            row  = New String() {sale_order_id,"ERROR",ex.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)             
            res = False
            Return res
        Finally
            ' Finally runs even after the Return statements above. Reader and response stay
            ' Nothing when the failure happened before a response was received.
            If reader IsNot Nothing Then reader.Close()
            If response IsNot Nothing Then response.Close()
        End Try
    End Function

    ''' <summary>
    ''' Accepts a server certificate only when the platform reported no SSL policy errors, so any
    ''' chain or name mismatch fails the request.
    ''' </summary>
    Private Function ValidateServerCertificate(
    ByVal sender As Object,
    ByVal certification As X509Certificate,
    ByVal chain As X509Chain,
    ByVal policyErrors As SslPolicyErrors
  ) As Boolean
        Return policyErrors = SslPolicyErrors.None
    End Function

End Module
