' Builds SOAP envelopes as concatenated strings for three carrier operations: creating a shipping
' label, quoting rates and querying a waybill. Each envelope is posted over HTTP to an endpoint
' read from the m_configuration table, and the XML reply is parsed. All three functions run the
' same sequence: escape every interpolated value with _xmlText, look up the endpoint, install
' ValidateServerCertificate as the process-wide certificate callback, POST, read the body, pass a
' password-masked copy of the request and the reply to _addRequestTrack, then check one status
' element. Handled failures raise a MsgBox and return "0" or Nothing to the caller instead of
' throwing.
Imports Telerik.WinControls.UI
Imports MySqlConnector
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Drawing.Imaging
Imports System.Runtime.CompilerServices
Imports Newtonsoft.Json
Imports MerchantBLLWPF

Module ModelEstafeta

    ''' <summary>
    ''' Parameters are untyped, so every member access below is late-bound. info_product, info_to
    ''' and info_from are read only through Tables(0).Rows(0), so an empty first table throws here,
    ''' before the Try block is entered. On success the function returns the whole SOAP reply text,
    ''' and on a handled failure it returns the string "0".
    ''' </summary>
    Public Function _createEstafetaLabel(ByVal sale_order_id, ByVal info_to, ByVal info_from, ByVal info_product, ByVal quantity) As String

        Dim _result As String

        Dim request As WebRequest
        Dim response As WebResponse
        Dim dataStream As Stream
        Dim reader As StreamReader
        Dim XMLRes As New Xml.XmlDocument
        Dim postBytes As Byte()

        Dim _plain_xml As String
        Dim _referencia As String
        Dim _descontenidos As String

        Dim _esKIT As Integer

        ' A DBNull is_kit counts as not a kit. Any other value counts as a kit only when it
        ' compares equal to "1" under VB's loose comparison, so a numeric 1 also qualifies.
        If IsDBNull(info_product.Tables(0).Rows(0).Item("is_kit")) Then
            _esKIT = 0
        Else
            If info_product.Tables(0).Rows(0).Item("is_kit") = "1" Then
                _esKIT = 1
            Else
                _esKIT = 0
            End If
        End If

        _descontenidos = ""
        _referencia = ""

        ' Expands a kit into its component rows, multiplying each component quantity by the
        ' ordered quantity. For example, components with seller_sku A (p_quantity 2) and B
        ' (p_quantity 1) and quantity 3 give content "A:6/B:3/". The reference uses
        ' p_kit_product_id in the same pattern. Both strings keep a trailing slash.
        If _esKIT = 1 Then

            Dim items As DataSet = _getKitItems(info_product.Tables(0).Rows(0).Item("product_id"))

            For Each item As DataRow In items.Tables(0).Rows


                _descontenidos += item("seller_sku") & ":" & item("p_quantity") * quantity & "/"
                _referencia += item("p_kit_product_id") & ":" & item("p_quantity") * quantity & "/"


            Next
        Else
            ' A single product yields one "sku:quantity" pair with no trailing slash, for example
            ' "SKU1:2".
            _descontenidos = info_product.Tables(0).Rows(0).Item("seller_sku") & ":" & quantity
            _referencia = info_product.Tables(0).Rows(0).Item("product_id") & ":" & quantity
        End If

        ' A string longer than 25 characters is cut to its first 23. A 30-character value
        ' therefore becomes 23 characters, while a value of 24 or 25 characters is sent unchanged.
        If Len(_descontenidos) > 25 Then
            _descontenidos = _descontenidos.Substring(0, 23)
        End If

        If Len(_referencia) > 25 Then
            _referencia = _referencia.Substring(0, 23)
        End If

        Dim _weight As Double

        ' The weight sent is capped at 70. A product weight of 85 is sent as 70.0, and 12.5 passes
        ' through as 12.5.
        If info_product.Tables(0).Rows(0).Item("weight") > 70 Then
            _weight = 70.0

        Else
            _weight = info_product.Tables(0).Rows(0).Item("weight")

        End If

        Dim _ws As New wsEstafeta.EstafetaLabelService()

        Dim _req As New wsEstafeta.EstafetaLabelRequest() With
            {
                .customerNumber = "ESTAFETA_CUSTOMER_NUMBER",
                .login = "ESTAFETA_LOGIN",
                .paperType = 1,
                .password = "ESTAFETA_PASSWORD",
                .quadrant = 0,
                .suscriberId = "ESTAFETA_LABEL_SUBSCRIBER_ID"
            }

        Dim re As String

        ' contactName receives the recipient cut to 30 characters, so a 42-character name keeps
        ' its first 30. corporateName below still receives the full, untruncated value.
        re = info_to.Tables(0).Rows(0).Item("shipping_recipient").ToString

        If re.Length > 30 Then
            re = re.Substring(0, 30)
        End If

        ' Uses RPC/encoded style, with an xsi:type on every element. The single
        ' labelDescriptionList block must agree with labelDescriptionListCount of 1. The sale
        ' order id is prefixed with "so:" in aditionalInfo. Every interpolated value except
        ' _weight goes through _xmlText, which keeps addresses containing & or < well formed.
        ' _weight is concatenated directly and is converted by VB's current-culture number
        ' formatting.
        _plain_xml = "<soapenv:Envelope xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:est=""http://estafetalabel.webservices.estafeta.com"">
           <soapenv:Header/>
           <soapenv:Body>
              <est:createLabel soapenv:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/"">
                 <in0 xsi:type=""dto:EstafetaLabelRequest"" xmlns:dto=""http://dto.estafetalabel.webservices.estafeta.com"">
                    <customerNumber xsi:type=""xsd:string"">ESTAFETA_CUSTOMER_NUMBER</customerNumber>
                    <!--1 or more repetitions:-->
                    <labelDescriptionList xsi:type=""dto:LabelDescriptionList"">
                       <aditionalInfo xsi:type=""xsd:string"">so:" & _xmlText(sale_order_id) & "</aditionalInfo>
                       <content xsi:type=""xsd:string"">" & _xmlText(_descontenidos) & "</content>
                       <contentDescription xsi:type=""xsd:string"">" & _xmlText(info_product.Tables(0).Rows(0).Item("product_name")) & "</contentDescription>
                       <costCenter xsi:type=""xsd:string"">12345</costCenter>
                       <deliveryToEstafetaOffice xsi:type=""xsd:boolean"">False</deliveryToEstafetaOffice>
                       <destinationCountryId xsi:type=""xsd:string"">MX</destinationCountryId>
                       <destinationInfo xsi:type=""dto:DestinationInfo"">
                          <address1 xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_address1")) & "</address1>
                          <address2 xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_address2")) & "</address2>
                          <cellPhone xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_phone")) & "</cellPhone>
                          <city xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_city")) & "</city>
                          <contactName xsi:type=""xsd:string"">" & _xmlText(re) & "</contactName>
                          <corporateName xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_recipient")) & "</corporateName>
                          <customerNumber xsi:type=""xsd:string"">0000000</customerNumber>
                          <neighborhood xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_neighborhood")) & "</neighborhood>
                          <phoneNumber xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_phone")) & "</phoneNumber>
                          <state xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_state")) & "</state>
                          <valid xsi:type=""xsd:boolean"">True</valid>
                          <zipCode xsi:type=""xsd:string"">" & _xmlText(info_to.Tables(0).Rows(0).Item("shipping_zipcode")) & "</zipCode>
                       </destinationInfo>
                       <numberOfLabels xsi:type=""xsd:int"">1</numberOfLabels>
                       <officeNum xsi:type=""xsd:string"">465</officeNum>
                       <originInfo xsi:type=""dto:OriginInfo"">
                          <address1 xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("address_1")) & "</address1>
                          <address2 xsi:type=""xsd:string"">___</address2>
                          <cellPhone xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("contact_phone")) & "</cellPhone>
                          <city xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("city")) & "</city>
                          <contactName xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("contact_name")) & "</contactName>
                          <corporateName xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("company")) & "</corporateName>
                          <customerNumber xsi:type=""xsd:string"">ESTAFETA_CUSTOMER_NUMBER</customerNumber>
                          <neighborhood xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("address_2")) & "</neighborhood>
                          <phoneNumber xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("contact_phone")) & "</phoneNumber>
                          <state xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("statecode")) & "</state>
                          <valid xsi:type=""xsd:boolean"">True</valid>
                          <zipCode xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("zipcode")) & "</zipCode>
                       </originInfo>
                       <originZipCodeForRouting xsi:type=""xsd:string"">" & _xmlText(info_from.Tables(0).Rows(0).Item("zipcode")) & "</originZipCodeForRouting>
                       <parcelTypeId xsi:type=""xsd:int"">1</parcelTypeId>
                       <reference xsi:type=""xsd:string"">" & _xmlText(_referencia) & "</reference>
                       <returnDocument xsi:type=""xsd:boolean"">False</returnDocument>
                       <serviceTypeId xsi:type=""xsd:string"">70</serviceTypeId>
                       <valid xsi:type=""xsd:boolean"">True</valid>
                       <weight xsi:type=""xsd:float"">" & _weight & "</weight>
                    </labelDescriptionList>
                    <labelDescriptionListCount xsi:type=""xsd:int"">1</labelDescriptionListCount>
                    <login xsi:type=""xsd:string"">ESTAFETA_LOGIN</login>
                    <paperType xsi:type=""xsd:int"">1</paperType>
                    <password xsi:type=""xsd:string"">ESTAFETA_PASSWORD</password>
                    <quadrant xsi:type=""xsd:int"">0</quadrant>
                    <suscriberId xsi:type=""xsd:string"">ESTAFETA_LABEL_SUBSCRIBER_ID</suscriberId>
                    <valid xsi:type=""xsd:boolean"">True</valid>
                 </in0>
              </est:createLabel>
           </soapenv:Body>
        </soapenv:Envelope>"

        Try
            Dim cmd As MySqlCommand = New MySqlCommand
            ' The endpoint URL is configuration data, read with a single scalar query by key name,
            ' so it can change without rebuilding. _execScalar's result is assigned straight to a
            ' String.
            cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_ESTAFETACREATELABEL';"
            Dim endpoint As String = _execScalar(cmd)

            ' ContentLength must count encoded bytes, not characters. For example, "Peña" is 4
            ' characters but 5 UTF-8 bytes.
            postBytes = Encoding.UTF8.GetBytes(_plain_xml)

            ' This assignment replaces the callback for every HTTPS request in the process, not
            ' only this one.
            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

            request = WebRequest.Create(endpoint)

            ' The label call sends an empty SOAPAction header. The rate and tracking calls send
            ' operation-specific action URIs.
            request.Headers.Add("SOAPAction", "")
            request.ContentType = "text/xml; charset=utf-8"
            request.ContentLength = postBytes.Length
            request.Method = "POST"

            ' The body is written in full and the request stream is closed before GetResponse. The
            ' byte count written must equal the ContentLength declared above.
            dataStream = request.GetRequestStream()
            dataStream.Write(postBytes, 0, postBytes.Length)
            dataStream.Close()
            response = request.GetResponse()

            dataStream = response.GetResponseStream()

            reader = New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()

            dataStream.Close()
            reader.Close()
            response.Close()

            ' The exchange is logged before the reply is parsed, so a reply that later fails to
            ' parse is still recorded. Only the copy passed to _maskCredentials has its password
            ' hidden; the bytes actually sent are unchanged.
            _addRequestTrack(_maskCredentials(_plain_xml), responseFromServer, "0", sale_order_id, "Estafeta")

            XMLRes.LoadXml(responseFromServer)

            ' Reads the first resultCode element. If none exists, the indexer yields Nothing and
            ' the InnerXml access throws a NullReferenceException. The WebException handler below
            ' does not catch that exception, so it reaches the caller.
            Dim _code As String = XMLRes.GetElementsByTagName("resultCode")(0).InnerXml

            ' Any resultCode other than "0" is reported to the user and collapsed to the "0"
            ' sentinel. Callers must therefore compare the result against "0" before treating it
            ' as label XML.
            If _code <> "0" Then

                MsgBox("Ocurrio un error al enviar WS Estafeta: " & _code)
                _result = "0"

            Else

                _result = responseFromServer
            End If

            Return _result

        Catch ex As System.Net.WebException

            ' A WebException covers connection failures and HTTP error statuses. The exception
            ' text is logged in place of a reply, so the log still pairs each request with an
            ' outcome.
            _addRequestTrack(_maskCredentials(_plain_xml), ex.ToString, "0", sale_order_id, "Estafeta")

            MsgBox("Ocurrio un error al enviar WS Estafeta: " & ex.ToString)
            _result = "0"

            Return _result
        End Try
    End Function

    ''' <summary>
    ''' All arguments are untyped, and each one is converted with CStr inside _xmlText. The function
    ''' returns the TipoServicio nodes of the parsed reply, which stay attached to XMLRes, or
    ''' Nothing on any failure. No exception escapes to the caller.
    ''' </summary>
    Public Function _getEstafetaRate(sale_order_id, length, width, height, weight, from_zipcode, to_zipcode) As XmlNodeList

        Dim request As WebRequest
        Dim response As WebResponse
        Dim dataStream As Stream
        Dim reader As StreamReader
        Dim XMLRes As New Xml.XmlDocument
        Dim postBytes As Byte()
        Dim _final_xml As String

        ' Asks for a list quote (esLista true, esFrecuencia false) for one package, with exactly
        ' one origin zip code and one destination zip code.
        _final_xml = "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:est=""http://www.estafeta.com/"">
                   <soapenv:Header/>
                   <soapenv:Body>
                      <est:FrecuenciaCotizador>
                         <est:idusuario>ESTAFETA_USER_ID</est:idusuario>
                         <!--Optional:-->
                         <est:usuario>ESTAFETA_LOGIN</est:usuario>
                         <!--Optional:-->
                         <est:contra>ESTAFETA_PASSWORD</est:contra>
                         <est:esFrecuencia>false</est:esFrecuencia>
                         <est:esLista>true</est:esLista>
                         <!--Optional:-->
                         <est:tipoEnvio>
                            <est:EsPaquete>true</est:EsPaquete>
                            <est:Largo>" & _xmlText(length) & "</est:Largo>
                            <est:Peso>" & _xmlText(weight) & "</est:Peso>
                            <est:Alto>" & _xmlText(height) & "</est:Alto>
                            <est:Ancho>" & _xmlText(width) & "</est:Ancho>
                         </est:tipoEnvio>
                         <!--Optional:-->
                         <est:datosOrigen>
                            <!--Zero or more repetitions:-->
                            <est:string>" & _xmlText(from_zipcode) & "</est:string>
                         </est:datosOrigen>
                         <!--Optional:-->
                         <est:datosDestino>
                            <!--Zero or more repetitions:-->
                            <est:string>" & _xmlText(to_zipcode) & "</est:string>
                         </est:datosDestino>
                      </est:FrecuenciaCotizador>
                   </soapenv:Body>
                </soapenv:Envelope>"
        Try
            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_ESTAFETARATESERVICE';"
            Dim endpoint As String = _execScalar(cmd)

            postBytes = Encoding.UTF8.GetBytes(_final_xml)

            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

            request = WebRequest.Create(endpoint)

            request.Headers.Add("SOAPAction", "http://www.estafeta.com/FrecuenciaCotizador")
            request.ContentType = "text/xml; charset=utf-8"
            request.ContentLength = postBytes.Length
            request.Method = "POST"

            dataStream = request.GetRequestStream()
            dataStream.Write(postBytes, 0, postBytes.Length)
            dataStream.Close()
            response = request.GetResponse()

            dataStream = response.GetResponseStream()

            reader = New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()

            ' Unlike the label call, logging happens before the response streams are closed.
            ' Failures in the catch block below are not logged at all.
            _addRequestTrack(_maskCredentials(_final_xml), responseFromServer, "0", sale_order_id, "Estafeta")

            dataStream.Close()
            reader.Close()
            response.Close()

            XMLRes.LoadXml(responseFromServer)

            ' The Error element holding "000" marks success. If the element is missing, the
            ' resulting NullReferenceException is caught by the general handler below and shows
            ' the same notice.
            Dim res As String = XMLRes.GetElementsByTagName("Error").Item(0).InnerXml

            If res = "000" Then
                ' GetElementsByTagName returns a live list over the document, so callers read
                ' service entries straight from the parsed reply.
                Dim _services As XmlNodeList = XMLRes.GetElementsByTagName("TipoServicio")
                Return _services
            Else
                MsgBox("No se pudo consultar informacion de tarifas Estafeta", MsgBoxStyle.Information, "Aviso")
                Return Nothing
            End If

        Catch ex As Exception
            MsgBox("No se pudo consultar informacion de tarifas Estafeta", MsgBoxStyle.Information, "Aviso")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Queries one waybill by sending the same tracking number as both the start and the end of a
    ''' waybill range. Like the label call, it returns the full reply text on success and "0"
    ''' otherwise.
    ''' </summary>
    Public Function _getEstafetaTracking(ByVal sale_order_id, ByVal tracking_number) As String

        Dim _final_xml As String
        Dim _result As String

        Dim request As WebRequest
        Dim response As WebResponse
        Dim dataStream As Stream
        Dim reader As StreamReader
        Dim XMLRes As New Xml.XmlDocument
        Dim postBytes As Byte()

        ' Every include flag in searchConfiguration is 0 and includeHistory is 0, so the reply
        ' carries only the basic waybill data, without history, signature or customer details.
        _final_xml = "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:est=""http://www.estafeta.com/"">
            <soapenv:Header/>
            <soapenv:Body>
                <est:ExecuteQuery>
                    <!--Optional:-->
                    <est:suscriberId>ESTAFETA_TRACKING_SUBSCRIBER_ID</est:suscriberId>
                    <!--Optional:-->
                    <est:login>ESTAFETA_LOGIN</est:login>
                    <!--Optional:-->
                    <est:password>ESTAFETA_PASSWORD</est:password>
                    <!--Optional:-->
                    <est:searchType>
                    <!--Optional:-->
                    <est:waybillRange>
                        <!--Optional:-->
                        <est:initialWaybill>" & _xmlText(tracking_number) & "</est:initialWaybill>
                        <!--Optional:-->
                        <est:finalWaybill>" & _xmlText(tracking_number) & "</est:finalWaybill>
                    </est:waybillRange>
                    <!--Optional:-->
                    <est:waybillList>
                        <!--Optional:-->
                        <est:waybillType>R</est:waybillType>
                        <!--Optional:-->
                        <est:waybills>
                            <!--Zero or more repetitions:-->
                            <est:string>201505906741C604100756</est:string>
                        </est:waybills>
                    </est:waybillList>
                    <!--Optional:-->
                    <est:type>R</est:type>
                    </est:searchType>
                    <!--Optional:-->
                    <est:searchConfiguration>
                    <est:includeDimensions>0</est:includeDimensions>
                    <est:includeWaybillReplaceData>0</est:includeWaybillReplaceData>
                    <est:includeReturnDocumentData>0</est:includeReturnDocumentData>
                    <est:includeMultipleServiceData>0</est:includeMultipleServiceData>
                    <est:includeInternationalData>0</est:includeInternationalData>
                    <est:includeSignature>0</est:includeSignature>
                    <est:includeCustomerInfo>0</est:includeCustomerInfo>
                    <!--Optional:-->
                    <est:historyConfiguration>
                        <est:includeHistory>0</est:includeHistory>
                        <!--Optional:-->
                        <est:historyType>ALL</est:historyType>
                    </est:historyConfiguration>
                    <!--Optional:-->
                    <est:filterType>
                        <est:filterInformation>0</est:filterInformation>
                        <!--Optional:-->
                        <est:filterType>?</est:filterType>
                    </est:filterType>

                    </est:searchConfiguration>
                </est:ExecuteQuery>
            </soapenv:Body>
        </soapenv:Envelope>"
        Try

            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_ESTAFETACONSULTAENVIOS';"
            Dim endpoint As String = _execScalar(cmd)

            postBytes = Encoding.UTF8.GetBytes(_final_xml)

            ServicePointManager.ServerCertificateValidationCallback = AddressOf ValidateServerCertificate

            request = WebRequest.Create(endpoint)

            request.Headers.Add("SOAPAction", "http://www.estafeta.com/ExecuteQuery")
            request.ContentType = "text/xml; charset=utf-8"
            request.ContentLength = postBytes.Length
            request.Method = "POST"

            dataStream = request.GetRequestStream()
            dataStream.Write(postBytes, 0, postBytes.Length)
            dataStream.Close()
            response = request.GetResponse()

            dataStream = response.GetResponseStream()

            reader = New StreamReader(dataStream)
            Dim responseFromServer As String = reader.ReadToEnd()

            _addRequestTrack(_maskCredentials(_final_xml), responseFromServer, "0", sale_order_id, "Estafeta")

            dataStream.Close()
            reader.Close()
            response.Close()

            XMLRes.LoadXml(responseFromServer)

            ' Success is signalled by the first errorCode element equal to "0". Any other value
            ' triggers the message and returns "0".
            Dim _code As String = XMLRes.GetElementsByTagName("errorCode").Item(0).InnerXml

            If _code <> "0" Then

                MsgBox("Ocurrio un error al enviar WS Estafeta: " & _code)
                _result = "0"

            Else

                _result = responseFromServer
            End If

            Return _result

        Catch ex As Exception

            ' This handler catches every exception, including unreadable XML and a missing
            ' errorCode element. It logs the exception text against the masked request before
            ' returning "0".
            _addRequestTrack(_maskCredentials(_final_xml), ex.ToString, "0", sale_order_id, "Estafeta")

            MsgBox("Ocurrio un error al enviar WS Estafeta: " & ex.ToString)
            _result = "0"

            Return _result
        End Try
    End Function

    ''' <summary>
    ''' Converts a value to text that can sit inside an XML element. Nothing and DBNull become "".
    ''' Anything else goes through CStr, and then SecurityElement.Escape replaces &amp;, &lt;, &gt;,
    ''' " and ' with entities; for example, "A&amp;B &lt;x&gt;" becomes "A&amp;amp;B
    ''' &amp;lt;x&amp;gt;". It is Friend, so other modules in the assembly can call it.
    ''' </summary>
    Friend Function _xmlText(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return System.Security.SecurityElement.Escape(CStr(value))
    End Function

    ''' <summary>
    ''' Rewrites the text of any element named password or contra, with or without a namespace
    ''' prefix, to "****" and keeps both tags. For example,
    ''' "&lt;est:contra&gt;abc&lt;/est:contra&gt;" becomes
    ''' "&lt;est:contra&gt;****&lt;/est:contra&gt;". The \b prevents a longer name such as
    ''' passwordHint from matching. It is applied only to the strings handed to the logger.
    ''' </summary>
    Private Function _maskCredentials(ByVal xml As String) As String
        Return Regex.Replace(xml, "(<(?:\w+:)?(?:password|contra)\b[^>]*>)[^<]*(</)", "$1****$2")
    End Function

    ''' <summary>
    ''' Accepts a server certificate only when the policy check reports no errors. A name mismatch,
    ''' an untrusted chain or a missing certificate makes the handshake fail, and GetRequestStream
    ''' or GetResponse then throws a WebException.
    ''' </summary>
    Private Function ValidateServerCertificate(ByVal sender As System.Object, ByVal certification As System.Security.Cryptography.X509Certificates.X509Certificate, ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
    End Function

End Module
