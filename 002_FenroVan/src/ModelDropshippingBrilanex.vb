''' <summary>
''' Sends one dropshipping order to a SOAP order-creation service and records the exchange.
''' _sendBrilanex1 builds the CREAR_PEDIDO envelope from its arguments plus fixed account, warehouse
''' and destination values. It posts the envelope to an endpoint read from m_configuration and
''' passes the request and reply text to _addRequestTrack before reading the result.
''' ValidateServerCertificate is installed as the certificate callback for that post. An error code
''' other than E-0, or a web failure, adds a row to the WarehouseDeliveryOrderListLog grid and
''' yields False; E-0 yields True.
''' </summary>
Module ModelDropshippingBrilanex

    ''' <summary>
    ''' Accepts the server certificate only when the TLS handshake reports no policy errors, such as
    ''' a name mismatch or an untrusted chain.
    ''' </summary>
    Private Function ValidateServerCertificate(
    ByVal sender As Object,
    ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate,
    ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain,
    ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    ''' <summary>
    ''' Returns True or False, typed as Object because no return type is declared. doctoReferencia
    ''' is sent with an MKZ prefix both in the order header and in its single detail line, so the
    ''' two carry the same reference. quantity fills cantidadSolicitada for that one line, and
    ''' tracking_number_base64 fills etiqueta unchanged.
    ''' </summary>
    Public Function _sendBrilanex1(doctoReferencia, quantity, codebar, tracking_number_base64, sale_order_id, seller_sku, tracking_number)
        Dim httpRequest As System.Net.WebRequest
        Dim httpResponse As System.Net.WebResponse
        Dim responseData As String
        Dim ipAddress As String
        Dim Strstream As System.IO.Stream
        Dim oInStream As System.Xml.XmlDocument
        Dim bytes As Byte()

        oInStream = New System.Xml.XmlDocument

        Dim strSoap As String

        strSoap = "<env:Envelope xmlns:env=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:tns=""http://servidor.ws.onestapi.onest.com/"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">"
        strSoap &= "<env:Header/>"
        strSoap &= "<env:Body>"
        strSoap &= "<tns:CREAR_PEDIDO>"
        strSoap &= "<arg0>"

        strSoap &= "<login>YOUR_LOGIN</login>"
        strSoap &= "<password>YOUR_PASSWORD</password>"
        strSoap &= "<cuentaId>130</cuentaId>"
        strSoap &= "<bodegaId>1</bodegaId>"
        strSoap &= "<pedidos>"
        strSoap &= "<destinoClave>CLIENTE0001</destinoClave>"
        strSoap &= "<destinoCiudad>Mexico DF</destinoCiudad>"
        strSoap &= "<destinoCodigoPostal>01000</destinoCodigoPostal>"
        strSoap &= "<destinoColonia>Centro</destinoColonia>"
        strSoap &= "<destinoDireccion>Calle Ejemplo 100</destinoDireccion>"
        strSoap &= "<anexo2>" & _xmlText(tracking_number) & "</anexo2>"  '//tracking number
        ' Invariant culture keeps the slash separator whatever the machine's regional settings
        ' are: day 5 of month 3 becomes 05/03/ followed by the four-digit year. The validity date
        ' on the next line reuses today's date.
        strSoap &= "<doctoFecha>" & Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "</doctoFecha>"
        strSoap &= "<doctoFechaVigencia>" & Date.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "</doctoFechaVigencia>"
        strSoap &= "<doctoReferencia>MKZ" & doctoReferencia & "</doctoReferencia>"
        strSoap &= "<destinoNombre>Tienda Ejemplo</destinoNombre>"
        strSoap &= "<destinoContacto>Tienda Ejemplo</destinoContacto>"
        strSoap &= "<destinoEstado>Mexico DF</destinoEstado>"
        strSoap &= "<observaciones/>"
        strSoap &= "<tipoDocto>21</tipoDocto>"
        strSoap &= "<clienteClave>CLIENTE0001</clienteClave>"
        strSoap &= "<clienteNombre>Juan Perez</clienteNombre>"
        strSoap &= "<etiqueta>" & tracking_number_base64 & "</etiqueta>" '//base64 etiqueta de fedex
        strSoap &= "<detallesPedido>"
        strSoap &= "<cantidadSolicitada>" & quantity & "</cantidadSolicitada>"
        strSoap &= "<claveLinea>1</claveLinea>"
        strSoap &= "<claveProducto>" & _xmlText(codebar) & "</claveProducto>"
        strSoap &= "<doctoReferencia>MKZ" & doctoReferencia & "</doctoReferencia>"
        strSoap &= "<unidadMedida>2</unidadMedida>"
        strSoap &= "<anexo6>" & _xmlText(seller_sku) & "</anexo6>"
        strSoap &= "<anexo7>1</anexo7>"
        strSoap &= "<anexo3></anexo3>"
        strSoap &= "<claveCaja>1</claveCaja>"
        strSoap &= "<claveEdoCalidad>1</claveEdoCalidad>"
        strSoap &= "<tipoDocto>1</tipoDocto>"
        strSoap &= "<lote>1</lote>"
        strSoap &= "</detallesPedido>"
        strSoap &= "<anexo1>Fedex</anexo1>"
        strSoap &= "<anexo4>standard</anexo4>"
        strSoap &= "<anexo5>5550000000</anexo5>"
        strSoap &= "</pedidos>"
        strSoap &= "</arg0>"
        strSoap &= "</tns:CREAR_PEDIDO>"
        strSoap &= "</env:Body>"
        strSoap &= "</env:Envelope>"

        Try

            ' ContentLength below must be the UTF-8 byte count, not the character count: a name
            ' with ñ counts as one character but two bytes.
            bytes = System.Text.Encoding.UTF8.GetBytes(strSoap)
            ' The callback is set on ServicePointManager, so it applies to every later HTTPS
            ' request in the process, not only this one.
            Net.ServicePointManager.ServerCertificateValidationCallback = New Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
            Dim cmd As New MySqlConnector.MySqlCommand
            ' The endpoint is read on each call, so a change to this configuration row takes
            ' effect on the next order.
            cmd.CommandText = "SELECT `value` from m_configuration where `name` = 'ENDPOINT_ONESTMIKELS';"
            Dim result As String = ModelMain._execScalar(cmd)
            ipAddress = result
            httpRequest = System.Net.HttpWebRequest.Create(ipAddress)
            httpRequest.Headers.Add("SOAPAction", "")
            httpRequest.ContentType = "text/xml; charset=utf-8"
            httpRequest.ContentLength = bytes.Length
            httpRequest.Method = "POST"

            ' Get the request stream.
            Strstream = httpRequest.GetRequestStream()

            ' Write the bytes into the stream.
            Strstream.Write(bytes, 0, bytes.Length)
            Strstream.Close()

            ' Get the response.
            httpResponse = httpRequest.GetResponse()

            ' Get the stream associated with the response.
            Strstream = httpResponse.GetResponseStream()

            ' Let the stream read by stream reader.
            Dim sr As IO.StreamReader = New IO.StreamReader(Strstream)

            ' Read the content.
            responseData = sr.ReadToEnd()
            httpResponse.Close()

            ' Logging comes before parsing, so the raw reply is stored even if it is not the
            ' expected XML. doctoReferencia is stored as the purchase order id.
            _addRequestTrack(strSoap, responseData, doctoReferencia, sale_order_id, "Brilanex")

            oInStream.LoadXml(responseData)
            ' Only the first codigoDeError element counts; any code other than E-0 is shown in the
            ' grid as the error text.
            Dim errores As String = oInStream.GetElementsByTagName("codigoDeError").Item(0).InnerXml
            If errores <> "E-0" Then
                Dim row As String() = {CStr(sale_order_id), "ERROR", errores}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
                Return False
            Else
                Return True
            End If

        Catch ex As Net.WebException
            ' A WebException can carry the server's error response; closing it frees the
            ' connection. The full exception text is what gets logged and shown, not that
            ' response's body.
            If ex.Response IsNot Nothing Then ex.Response.Close()
            _addRequestTrack(strSoap, ex.ToString, doctoReferencia, sale_order_id, "Brilanex")
            Dim row As String() = {CStr(sale_order_id), "ERROR", ex.ToString}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(row)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Concatenating with an empty string turns each argument into text, so Nothing becomes an
    ''' empty string and numeric ids bind as strings. date_created comes from the database server's
    ''' NOW(), not from the local clock.
    ''' </summary>
    Private Sub _addRequestTrack(request_str, response_str, purchase_order_id, sale_order_id, source)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "INSERT INTO `pcg_request` (`request_str`, `response_str` , `purchase_order_id`, `sale_order_id`, `date_created`, `source`) " &
            "VALUES ( @request_str, @response_str, @purchase_order_id, @sale_order_id, NOW(), @source);"
        cmd.Parameters.AddWithValue("@request_str", "" & request_str)
        cmd.Parameters.AddWithValue("@response_str", "" & response_str)
        cmd.Parameters.AddWithValue("@purchase_order_id", "" & purchase_order_id)
        cmd.Parameters.AddWithValue("@sale_order_id", "" & sale_order_id)
        cmd.Parameters.AddWithValue("@source", "" & source)
        ModelMain._InsertUpdateData(cmd)
    End Sub

End Module
