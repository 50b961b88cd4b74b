' Gets 99Minutos shipping rate quotes for one sale order and lists the enabled ones in the
' shipments grid. Endpoint and API key come from m_configuration. Recipient and product fields are
' checked in the first row of the passed datasets. Weight, dimensions and the origin and
' destination postal codes are posted as JSON, and each returned option is looked up in the
' 99Minutos_deliveryType table before a grid row is added. Once validation passes, the request and
' either the response or the exception message are logged through _addRequestTrack against the
' sale order shown in SaleOrderDetailForm.
Imports MySqlConnector
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json.Linq

Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The three parameters are untyped, so every Tables(0).Rows(0) access is late-bound. Only the
    ''' first row of the first table of each dataset is read. A missing required field shows a
    ''' message and returns before anything is sent or logged.
    ''' </summary>
    Private Sub _99Minutos_shipments(info_to, info_from, info_product)

        '-----Verificacion de Peso Altura..etc---
        'Version Final'
        '----------------------------------------
        Dim SlCmd As New MySqlCommand
        ' These lookups sit outside the Try, so a failure here is not handled by the Catch below
        ' and is not logged.
        SlCmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS';"
        Dim urEndpoint99Mins = _execScalar(SlCmd)
        SlCmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS_APIKEY';"
        Dim st_apikey As String = _execScalar(SlCmd)
        Dim param As String = ""
        Dim html As String
        Try
            Dim n1, o1, y1, z1, a2, b2, h1, i1, c2 As Object
            Dim i_weight, i_height, i_width, i_length As Double

            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_recipient")) Then MsgBox("Complete campo Destinatario") : Exit Sub
            n1 = info_to.Tables(0).Rows(0).Item("shipping_recipient")
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_address1")) Then MsgBox("Complete campo Calle") : Exit Sub
            o1 = info_to.Tables(0).Rows(0).Item("shipping_address1")
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_address2")) Then MsgBox("Complete campo Numero Exterior") : Exit Sub
            y1 = info_to.Tables(0).Rows(0).Item("shipping_address2")                  'Numero ext
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_zipcode")) Then MsgBox("Complete campo Codigo Postal") : Exit Sub
            z1 = info_to.Tables(0).Rows(0).Item("shipping_zipcode")                   'CP
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_state")) Then MsgBox("Complete campo Estado") : Exit Sub
            a2 = info_to.Tables(0).Rows(0).Item("shipping_state")               'Estado
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_city")) Then MsgBox("Complete campo Ciudad") : Exit Sub
            b2 = info_to.Tables(0).Rows(0).Item("shipping_city")                        'Ciudad
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_neighborhood")) Then MsgBox("Complete campo Colonia") : Exit Sub
            h1 = info_to.Tables(0).Rows(0).Item("shipping_neighborhood")                  'Colonia
            ' Phone is the only optional recipient field and falls back to "-" when null.
            If IsDBNull(info_to.Tables(0).Rows(0).Item("shipping_phone")) Then
                i1 = "-"
            Else
                i1 = info_to.Tables(0).Rows(0).Item("shipping_phone")               'Telefono    
            End If
            ' Comments longer than 2000 characters stop the quote. Unlike the address fields,
            ' comments are not checked for null.
            If Len(info_to.Tables(0).Rows(0).Item("comments")) > 2000 Then MsgBox("La referencia debe ser menor a 2000 caracteres") : Exit Sub
            c2 = info_to.Tables(0).Rows(0).Item("comments")

            If IsDBNull(info_product.Tables(0).Rows(0).Item("weight")) Then MsgBox("Complete campo Peso para el producto") : Exit Sub
            ' Each dimension must be present and greater than zero. A value of 0 is rejected the
            ' same way as a null.
            If info_product.Tables(0).Rows(0).Item("weight") <= 0 Then MsgBox("Complete campo Peso para el producto") : Exit Sub
            ' Weight is scaled by 1000 before it is sent, so a stored 1.5 goes out as 1500.
            i_weight = info_product.Tables(0).Rows(0).Item("weight") * 1000       'Peso
            If IsDBNull(info_product.Tables(0).Rows(0).Item("height")) Then MsgBox("Complete campo Altura para el producto") : Exit Sub
            If info_product.Tables(0).Rows(0).Item("height") <= 0 Then MsgBox("Complete campo Altura para el producto") : Exit Sub
            i_height = info_product.Tables(0).Rows(0).Item("height")       'Altura
            If IsDBNull(info_product.Tables(0).Rows(0).Item("width")) Then MsgBox("Complete campo Ancho para el producto") : Exit Sub
            If info_product.Tables(0).Rows(0).Item("width") <= 0 Then MsgBox("Complete campo Ancho para el producto") : Exit Sub
            i_width = info_product.Tables(0).Rows(0).Item("width")                  'Ancho
            If IsDBNull(info_product.Tables(0).Rows(0).Item("length")) Then MsgBox("Complete campo Largo para el producto") : Exit Sub
            If info_product.Tables(0).Rows(0).Item("length") <= 0 Then MsgBox("Complete campo Largo para el producto") : Exit Sub
            i_length = info_product.Tables(0).Rows(0).Item("length")            'Largo
            ' Length x width x height is divided by 5000 and then rounded up. For 30 x 20 x 10
            ' this gives 6000 / 5000 = 1.2, which becomes 2.
            Dim d_lfinal As Double = ((info_product.Tables(0).Rows(0).Item("length") * info_product.Tables(0).Rows(0).Item("width") * info_product.Tables(0).Rows(0).Item("height")) / 5000)
            d_lfinal = Math.Ceiling(d_lfinal)   'Volumetrico

            ' The path is appended directly to the configured value, so the stored endpoint has to
            ' supply its own trailing slash.
            urEndpoint99Mins += "shipping/rates"
            Dim request As HttpWebRequest = HttpWebRequest.Create(urEndpoint99Mins)
            request.Headers("Authorization") = "Bearer " + st_apikey
            request.Headers("cache-control") = "no-cache"
            request.Method = "POST"
            request.ContentType = "application/json"
            ' The JSON is built by concatenation. Postal codes are quoted, dimensions are written
            ' bare, length is sent as "depth", and both countries are fixed to MEX.
            param = "{
                              ""weight"": " & i_weight & ",
                              ""width"": " & i_width & ",
                              ""depth"": " & i_length & ",
                              ""height"": " & i_height & ",
                              ""origin"": {
                              ""codePostal"": """ & info_from.Tables(0).Rows(0).Item("zipcode") & """,
                              ""country"": ""MEX""},
                               ""destination"": {
                              ""codePostal"": """ & z1 & """,
                              ""country"": ""MEX""}
                            }"

            Using requestStream = request.GetRequestStream()
                requestStream.Write(Encoding.UTF8.GetBytes(param), 0, Encoding.UTF8.GetBytes(param).Count)
            End Using

            ' A non-success HTTP status makes GetResponse throw a WebException, which sends
            ' control to the Catch so the error text is logged instead of the body.
            Using response = DirectCast(request.GetResponse(), HttpWebResponse)
                Using reader = New StreamReader(response.GetResponseStream())
                    html = reader.ReadToEnd()
                End Using
            End Using
            Dim objectJson = html

            Dim result = JObject.Parse(objectJson)
            ' The JSONPath keeps only the entries of "message" that have a "title" property. If
            ' there are no such entries, the loop adds nothing, but the call is still logged.
            Dim domString As IEnumerable(Of JToken) = result.SelectTokens("$.message[?(@.title)]")
            For y = 0 To domString.Count - 1
                Dim Type As String = domString.ElementAtOrDefault(y).SelectToken("deliveryType.description").ToString
                ' The same command object is reused for every option, so the previous
                ' @deliveryTypeCode must be cleared before it is added again. Only delivery types
                ' with serviceType_status=1 are matched.
                SlCmd.Parameters.Clear()
                SlCmd.CommandText = "SELECT * FROM 99Minutos_deliveryType WHERE DeliveryType_code=@deliveryTypeCode and serviceType_status=1"
                SlCmd.Parameters.AddWithValue("@deliveryTypeCode", Type)
                Dim DtMins As DataTable = _GetDataTable(SlCmd)
                If Not IsNothing(DtMins) Then
                    ' Every value is converted to text for the row: False becomes "False", 10
                    ' becomes "10", and the title and cost tokens become their string forms.
                    Dim rowTest() As String = {False, "99Min", domString.ElementAtOrDefault(y).SelectToken("title"), 10, domString.ElementAtOrDefault(y).SelectToken("cost"), domString.ElementAtOrDefault(y).SelectToken("deliveryType.description").ToString()}
                    DataGridViewSrEnvios.Rows.Add(rowTest)
                End If
            Next
            _addRequestTrack(param, html, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch 99minutos")
        Catch ex As Exception
            ' If the failure carries an HTTP response, it is closed so its connection is released
            ' before the message is logged.
            TryCast(ex, WebException)?.Response?.Close()
            html = ex.Message
            _addRequestTrack(param, html, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch 99minutos")
        End Try

    End Sub


End Class
