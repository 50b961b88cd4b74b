Imports MySqlConnector
Imports Newtonsoft.Json.Linq

Partial Public Class ShippmentList

    ''' <summary>
    ''' Quotes Sr. Envios (m_configuration ENDPOINT_SKYDROPSHIPMENTS) for the package between the
    ''' warehouse and the order's zip code, and adds a row for each rate it offers: provider,
    ''' service, days, price and the rate id that _srenvios_label sends back. Failures are logged
    ''' and add no row.
    ''' </summary>
    Private Sub _srenvios_shipments(info_to As DataSet, info_from As DataSet, info_product As DataSet)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_SKYDROPSHIPMENTS';"
        Dim endpoint As String = ModelMain._execScalar(cmd)
        Dim textPost As String = ""
        Dim response As String
        Try
            Dim product As DataRow = info_product.Tables(0).Rows(0)
            textPost = New JObject From {
                {"address_from", New JObject From {{"zip", CStr(info_from.Tables(0).Rows(0)("zipcode"))}, {"country", "MX"}}},
                {"address_to", New JObject From {{"zip", CStr(info_to.Tables(0).Rows(0)("shipping_zipcode"))}, {"country", "MX"}}},
                {"parcels", New JArray(New JObject From {
                    {"weight", New JValue(product("weight"))}, {"length", New JValue(product("length"))}, {"width", New JValue(product("width"))}, {"height", New JValue(product("height"))},
                    {"distance_unit", "CM"}, {"mass_unit", "KG"}})}}.ToString()

            Dim request As Net.HttpWebRequest = Net.WebRequest.Create(endpoint)
            request.Headers("Authorization") = "Bearer YOUR_SRENVIOS_API_TOKEN"
            request.Method = "POST"
            request.ContentType = "application/json"
            Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes(textPost)
            Using requestStream As IO.Stream = request.GetRequestStream()
                requestStream.Write(body, 0, body.Length)
            End Using
            Using reader As New IO.StreamReader(request.GetResponse().GetResponseStream())
                response = reader.ReadToEnd()
            End Using

            For Each rate As JToken In JObject.Parse(response).SelectTokens("$.included[?(@.type == 'rates')]")
                DataGridViewSrEnvios.Rows.Add(New String() {False, rate.SelectToken("attributes.provider"), rate.SelectToken("attributes.service_level_name"),
                                              rate.SelectToken("attributes.days"), rate.SelectToken("attributes.total_pricing"), rate.SelectToken("id")})
            Next
        Catch ex As Exception
            response = ex.Message
        End Try
        ModelMain._addRequestTrack(textPost, response, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Sr. Envios")
    End Sub

    ''' <summary>
    ''' Quotes FedEx through ModelFedex._getFedexRate and adds a "FEDEX MKZ" row for each service
    ''' it prices; _mkzfedex_label makes the label. "0" (a failed call) adds no row.
    ''' </summary>
    Private Sub _fedex_quote(info_to As DataTable, info_from As DataTable, info_product As DataTable)
        Dim strParams As String = ""
        Dim resp As String
        Try
            Dim product As DataRow = info_product.Rows(0)
            strParams = New JObject From {
                {"origin_zipcode", CStr(info_from.Rows(0)("zipcode"))}, {"destination_zipcode", CStr(info_to.Rows(0)("shipping_zipcode"))},
                {"weight", New JValue(product("weight"))}, {"length", New JValue(product("length"))}, {"width", New JValue(product("width"))}, {"height", New JValue(product("height"))}}.ToString()
            resp = ModelFedex._getFedexRate(strParams)
            If resp <> "0" Then
                For Each rate As JToken In JObject.Parse(resp)("rates")
                    DataGridViewSrEnvios.Rows.Add(New String() {False, "FEDEX MKZ", rate("service_name"), rate("days"), rate("total"), "x1"})
                Next
            End If
        Catch ex As Exception
            resp = ex.Message
        End Try
        ModelMain._addRequestTrack(strParams, resp, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Fedex")
    End Sub

    ''' <summary>
    ''' Quotes iEnvios (m_configuration ENDPOINT_IENVIOS + "cotizacion") and adds an "IENVIOS" row for
    ''' each rate. The quote's folio is kept in Folio, which _iEnvios_label sends to get the label.
    ''' </summary>
    Private Sub _iEnvios_quote(sale_order_id As String, info_to As DataTable, info_from As DataTable, info_product As DataTable)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_IENVIOS';"
        Dim endpoint As String = ModelMain._execScalar(cmd)
        Dim textPost As String = ""
        Dim response As String
        Try
            Dim product As DataRow = info_product.Rows(0)
            textPost = New JObject From {
                {"referencia", sale_order_id},
                {"origen", New JObject From {{"cp", CStr(info_from.Rows(0)("zipcode"))}}},
                {"destino", New JObject From {{"cp", CStr(info_to.Rows(0)("shipping_zipcode"))}}},
                {"paquete", New JObject From {{"peso", New JValue(product("weight"))}, {"largo", New JValue(product("length"))}, {"ancho", New JValue(product("width"))}, {"alto", New JValue(product("height"))}}}}.ToString()
            Using client As New Net.WebClient With {.Encoding = System.Text.Encoding.UTF8}
                client.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                response = client.UploadString(endpoint & "cotizacion", textPost)
            End Using
            Dim result As JObject = JObject.Parse(response)
            If Not CBool(result("error")) Then
                Folio = CInt(result.SelectToken("data.folio"))
                For Each rate As JToken In result.SelectToken("data.tarifas")
                    DataGridViewSrEnvios.Rows.Add(New String() {False, "IENVIOS", rate("servicio"), rate("dias"), rate("total"), "x5"})
                Next
            End If
        Catch ex As Exception
            response = ex.Message
        End Try
        ModelMain._addRequestTrack(textPost, response, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch iEnvios")
    End Sub

    ''' <summary>
    ''' Crear Guia: creates the label of the ticked quote row with the label method of its carrier.
    ''' Estafeta rates quoted through Sr. Envios are labelled on the own Estafeta account; the other
    ''' Sr. Envios providers through Sr. Envios.
    ''' </summary>
    Private Sub btnCreateLabel_Click(sender As Object, e As EventArgs) Handles btnCreateLabel.Click
        Dim row As DataGridViewRow = DataGridViewSrEnvios.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CBool(r.Cells("chk").Value))
        If row Is Nothing Then
            Telerik.WinControls.RadMessageBox.Show("Seleccione una opcion de envio.", "Aviso", MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Exclamation)
            Exit Sub
        End If
        Dim sale_order_id As String = SaleOrderIdLbl.Text
        Dim provider As String = CStr(row.Cells("provider").Value)
        Dim service As String = CStr(row.Cells("service_level_name").Value)
        Dim amount As String = CStr(row.Cells("total_pricing").Value)
        Dim id_rate As String = CStr(row.Cells("id_rate").Value)
        Select Case provider.ToUpper()
            Case "FEDEX MKZ" : _mkzfedex_label(sale_order_id, id_rate, amount)
            Case "ESTAFETA"
                ' _estafeta_label stores the tracking number but does not show it in the detail dialog.
                If _estafeta_label(sale_order_id, id_rate, amount) Then
                    Dim cmd As New MySqlCommand("SELECT tracking_number FROM sale_order_header WHERE sale_order_id = @sale_order_id")
                    cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    SaleOrderDetailForm.TrackingNumberTxt.Text = ModelMain._execScalar(cmd)
                End If
            Case "REDPACK MKZ" : RedPack_label(sale_order_id, id_rate, amount, service)
            Case "99MIN" : _99Minutos_CreateLabel(sale_order_id, id_rate, provider, service, amount)
            Case "IENVIOS" : _iEnvios_label(sale_order_id, id_rate, amount)
            Case "HANDU" : _handU_label(sale_order_id, id_rate, amount)
            Case "HANDU-NAL" : _handU_Nacional_label(sale_order_id, id_rate, amount)
            Case Else : _srenvios_label(id_rate, sale_order_id, provider, service, amount)
        End Select
    End Sub
End Class
