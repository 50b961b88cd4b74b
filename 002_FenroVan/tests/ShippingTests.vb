Imports FenroVan

''' <summary>Creacion de Envios (Cotizar, Crear Guia), opened for an order as its detail dialog opens it.</summary>
Public Class ShippingTests
    Implements IDisposable

    ''' <summary>
    ''' Forms gives the project's default form instances, so the tests and the program's own code
    ''' work on the same MDIParent1, SaleOrderDetailForm and ShippmentList objects.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms

    ''' <summary>
    ''' Each test class instance starts from TestSupport.Reset and shows the main window with a user
    ''' id already set; Pump lets its Load finish before the test goes on.
    ''' </summary>
    Public Sub New()
        TestSupport.Reset()
        Forms.MDIParent1.UserID_lbl.Text = "1" 'a session, so Load skips the login
        Forms.MDIParent1.Show()
        Pump()
    End Sub

    ''' <summary>
    ''' The open forms are copied with ToList first because disposing a form changes
    ''' Application.OpenForms while the loop walks it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Appends the first 8 hex digits of a new GUID, so "ALM" becomes "ALM" plus 8 characters and
    ''' references and SKUs don't collide between tests or runs.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    'The selected warehouse (the origin), a 2.5 kg 30×20×10 product and an order of 2 of it to Guadalajara.
    Private Function NewOrder(ByRef warehouse_id As Integer, ByRef product_id As Integer) As Integer
        ' Three warehouses are inserted and warehouse_id keeps only the last id, which
        ' OpenShipping then selects explicitly as the origin.
        For i = 1 To 3 'Load preselects the third active warehouse
            warehouse_id = CInt(Exec("INSERT INTO warehouse (warehouse_name, reference, address_1, address_2, active, warehouse_type_id, company, contact_name, contact_phone, contact_email, country, city, state, statecode, zipcode) " &
                                     "VALUES (@p0, @p0, 'Av. Central 10', 'Centro', 1, 1, 'Merchant', 'Ana Lopez', '5512345678', 'ana@merchant.example', 'MX', 'CDMX', 'Ciudad de Mexico', 'CDMX', '06000')", Unique("ALM")))
        Next
        product_id = CInt(Exec("INSERT INTO product (product_name, seller_sku, weight, height, width, length, product_real_cost, is_kit) VALUES ('Lampara', @p0, 2.5, 10, 20, 30, 100, 0)", Unique("SKU")))
        ' The returned id is the order number every later query and the REDPACK folio are keyed
        ' on; the destination is zipcode 44100.
        Dim so = CInt(Exec("INSERT INTO sale_order_header (customer_id, date_add, shipping_recipient, shipping_address1, shipping_address2, shipping_city, shipping_state, shippinig_statecode, shipping_zipcode, shipping_neighborhood, shipping_municipality, shipping_phone, shipping_cost, comments, total_price_tax_inc, total_cost_tax_inc) " &
                           "VALUES (23, NOW(), 'Luis Perez', 'Calle Roble', '45', 'Guadalajara', 'Jalisco', 'JAL', '44100', 'Americana', 'Guadalajara', '3312345678', 0, 'Tocar timbre', 580, 300)"))
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity) VALUES (@p0, @p1, 2)", so, product_id)
        ' The folio is the order id plus 800000000 as text, so order 49 gives "800000049", with
        ' estatus 1 and carrier_id 6; the REDPACK label test expects that folio row to end at
        ' estatus 0.
        Exec("INSERT INTO sale_order_folio (folio, estatus, carrier_id) VALUES (@p0, 1, 6)", CStr(so + 800000000))
        Return so
    End Function

    'The detail dialog shows the order; its Creacion de Envios button hands its order and product on and opens the list.
    Private Function OpenShipping(so As Integer, product_id As Integer, warehouse_id As Integer) As ShippmentList
        ' The order, product, quantity 2 and an empty tracking number go into the detail dialog's
        ' boxes, and order and product are copied into the labels ShippmentList reads, as the
        ' dialog's button does.
        Dim d = Forms.SaleOrderDetailForm
        d.SaleOrderIdTxt.Text = CStr(so)
        d.ProductIdTXT.Text = CStr(product_id)
        d.QuantityTxt.Text = "2"
        ' Starting empty lets the label tests prove Crear Guia writes the new tracking number back
        ' into this box.
        d.TrackingNumberTxt.Text = ""
        Forms.ShippmentList.SaleOrderIdLbl.Text = d.SaleOrderIdTxt.Text
        Forms.ShippmentList.ProductIdLbl.Text = d.ProductIdTXT.Text
        Dim f = Forms.ShippmentList
        f.Show()
        ' Pump lets Load run and fill ShipmentFormCB; the origin is then chosen by id rather than
        ' left to Load's preselection.
        Pump()
        f.ShipmentFormCB.SelectedValue = warehouse_id
        Return f
    End Function

    ''' <summary>
    ''' Builds a fresh order, opens the shipping list and clicks Button1 to fill
    ''' DataGridViewSrEnvios with quotes; so comes back by reference for the database checks.
    ''' </summary>
    Private Function Quoted(ByRef so As Integer) As ShippmentList
        Dim wh, pid As Integer
        so = NewOrder(wh, pid)
        Dim f = OpenShipping(so, pid, wh)
        f.Button1.PerformClick()
        Return f
    End Function

    Private Shared Function Rows(f As ShippmentList) As List(Of DataGridViewRow)
        Return f.DataGridViewSrEnvios.Rows.Cast(Of DataGridViewRow).ToList()
    End Function

    Private Shared Function Pdf(base64 As Object) As String
        ' The label's bytes are turned into text so that "%PDF" and the tracking number can be
        ' searched in the raw PDF.
        Return Text.Encoding.GetEncoding(28591).GetString(Convert.FromBase64String(CStr(base64)))
    End Function

    <Fact>
    Public Sub CotizarQuotesEveryCarrierAndMarksTheCheapest()
        Dim so As Integer
        Dim f = Quoted(so)
        ' Distinct keeps first-appearance order, so the assertion also fixes the order in which
        ' carriers appear in the grid.
        Dim providers = Rows(f).Select(Function(r) CStr(r.Cells("provider").Value)).Distinct().ToList()
        Assert.Equal({"ESTAFETA", "PAQUETEXPRESS", "FEDEX MKZ", "IENVIOS", "REDPACK MKZ", "99Min"}, providers)
        Dim prices = Rows(f).Select(Function(r) CDec(r.Cells("total_pricing").Value)).ToList()
        Assert.All(prices, Sub(p) Assert.True(p > 0))
        ' Single demands exactly one LightGreen row; two highlighted rows would fail here, and the
        ' highlighted price must equal the minimum of all rows.
        Dim cheapest = Rows(f).Single(Function(r) r.DefaultCellStyle.BackColor = Drawing.Color.LightGreen)
        Assert.Equal(prices.Min(), CDec(cheapest.Cells("total_pricing").Value))
        ' pcg_request's sale_order_id is compared with the order id as a string.
        Dim logged = Table("SELECT source FROM pcg_request WHERE sale_order_id = @p0", CStr(so)).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
        ' Assert.Subset takes the allowed superset first, so every logged source must be one of
        ' these six; repeated sources collapse in the HashSet.
        Assert.Subset(New HashSet(Of String)({"Merch Sr. Envios", "Merch Fedex", "Merch iEnvios", "Merch Cobertura RedPack", "Merch Cotizacion RedPack", "Merch 99minutos"}), New HashSet(Of String)(logged))
        ' No message was recorded while quoting.
        Assert.Empty(TestSupport.Messages)
    End Sub

    'Crear Guia with the carrier's row ticked: tracking number and label in the tables and the detail dialog.
    <Theory>
    <InlineData("FEDEX MKZ", "Fedex")>
    <InlineData("ESTAFETA", "Estafeta")>
    <InlineData("REDPACK MKZ", "REDPACK")>
    <InlineData("99Min", "99Min")>
    <InlineData("PAQUETEXPRESS", "PAQUETEXPRESS")>
    <InlineData("IENVIOS", "iEnvios")>
    Public Sub CrearGuiaCreatesTheLabelOfTheTickedCarrier(provider As String, carrier_name As String)
        Dim so As Integer
        Dim f = Quoted(so)
        ' Ticking the chk cell of the carrier's first row is what btnCreateLabel reads as the
        ' chosen option.
        Dim row = Rows(f).First(Function(r) CStr(r.Cells("provider").Value) = provider)
        row.Cells("chk").Value = True
        f.btnCreateLabel.PerformClick()

        Dim tracking = CStr(Scalar("SELECT tracking_number FROM sale_order_header WHERE sale_order_id = @p0", so))
        ' The failure text joins every recorded message, so a missing tracking number shows what
        ' the program reported.
        Assert.False(String.IsNullOrEmpty(tracking), String.Join(" | ", TestSupport.Messages))
        Assert.Equal(tracking, Forms.SaleOrderDetailForm.TrackingNumberTxt.Text)
        Dim label = Table("SELECT tracking_number, tracking_base64 FROM sale_order_tracking_number WHERE sale_order_id = @p0", so)
        ' Single requires exactly one label row for the order, holding the same tracking number as
        ' the header.
        Assert.Equal(tracking, CStr(label.Rows.Cast(Of DataRow).Single()("tracking_number")))
        Dim doc = Pdf(label.Rows(0)("tracking_base64"))
        Assert.StartsWith("%PDF", doc)
        Assert.Contains(tracking, doc)
        Dim info = Table("SELECT carrier_name, shipment_cost, user_id FROM shipping_label_info WHERE sale_order_id = @p0 AND tracking_number = @p1", so, tracking).Rows(0)
        Assert.Equal(carrier_name, CStr(info("carrier_name")))
        ' The stored shipment_cost must equal the ticked row's quoted total_pricing, and user_id 1
        ' is the session id the constructor put in UserID_lbl.
        Assert.Equal(CDec(row.Cells("total_pricing").Value), CDec(info("shipment_cost")))
        Assert.Equal(1, CInt(info("user_id")))
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("Se creo correctamente la guia para este pedido: " & tracking))
        ' For REDPACK the tracking number is the folio seeded by NewOrder with carrier_id 6;
        ' creating the label must move it from estatus 1 to 0.
        If provider = "REDPACK MKZ" Then Assert.Equal(0, CInt(Scalar("SELECT estatus FROM sale_order_folio WHERE carrier_id = 6 AND folio = @p0", tracking)))
        If provider = "FEDEX MKZ" Then Assert.DoesNotContain(TestSupport.Messages, Function(m) m.Contains("sin Carta Porte"))
        ' PAQUETEXPRESS leaves two shipping_label_info rows for the order, while the check above
        ' read only the row matching the tracking number.
        If provider = "PAQUETEXPRESS" Then Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM shipping_label_info WHERE sale_order_id = @p0", so)))
    End Sub

    'H&U rows come from _handu_nacional_quote's shape ({False, carrier, "Terrestre", days, cost, id}).
    <Theory>
    <InlineData("HANDU")>
    <InlineData("HANDU-NAL")>
    Public Sub CrearGuiaWithHandU(provider As String)
        Dim wh, pid As Integer
        Dim so = NewOrder(wh, pid)
        Dim f = OpenShipping(so, pid, wh)
        ' The row is added without quoting; True lands in chk as a string, followed by carrier,
        ' service "Terrestre", 3 days, cost 130 and id "x6".
        f.DataGridViewSrEnvios.Rows.Add(New String() {True, provider, "Terrestre", "3", "130", "x6"})
        f.btnCreateLabel.PerformClick()
        Dim tracking = CStr(Scalar("SELECT tracking_number FROM sale_order_header WHERE sale_order_id = @p0", so))
        Assert.StartsWith("HU", tracking)
        Assert.Equal(tracking, Forms.SaleOrderDetailForm.TrackingNumberTxt.Text)
        Assert.Contains(tracking, Pdf(Scalar("SELECT tracking_base64 FROM sale_order_tracking_number WHERE sale_order_id = @p0", so)))
        ' Both provider names store the same carrier_name, "HandU".
        Assert.Equal("HandU", CStr(Scalar("SELECT carrier_name FROM shipping_label_info WHERE sale_order_id = @p0", so)))
    End Sub

    <Fact>
    Public Sub CrearGuiaWithNoRowTickedIsRefused()
        Dim so As Integer
        Dim f = Quoted(so)
        ' No row is ticked, so exactly one message must show and no tracking row may be written.
        f.btnCreateLabel.PerformClick()
        Assert.Equal({"Seleccione una opcion de envio."}, TestSupport.Messages)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM sale_order_tracking_number WHERE sale_order_id = @p0", so)))
    End Sub

    'Sr. Envios answers status ERROR for a rate it never quoted: the message shows, nothing is written, the answer is logged.
    <Fact>
    Public Sub CarrierErrorIsShownAndNothingStored()
        Dim wh, pid As Integer
        Dim so = NewOrder(wh, pid)
        Dim f = OpenShipping(so, pid, wh)
        ' A PAQUETEXPRESS row with rate id 12 is added without quoting, so the carrier rejects it
        ' and its answer must reach the message box and the request log.
        f.DataGridViewSrEnvios.Rows.Add(New String() {True, "PAQUETEXPRESS", "STD", "3", "100", "12"})
        f.btnCreateLabel.PerformClick()
        Assert.Contains(TestSupport.Messages, Function(m) m.StartsWith("Ocurrio un error al crear guia") AndAlso m.Contains("La tarifa 12 no existe"))
        ' The header's tracking_number stays NULL after the failure.
        Assert.True(IsDBNull(Scalar("SELECT tracking_number FROM sale_order_header WHERE sale_order_id = @p0", so)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM shipping_label_info WHERE sale_order_id = @p0", so)))
        Assert.Contains("La tarifa 12 no existe", CStr(Scalar("SELECT response_str FROM pcg_request WHERE sale_order_id = @p0 AND source = 'Merch Sr. Envios'", CStr(so))))
    End Sub

    <Fact>
    Public Sub FedexBridgeRatesAndLabelsAPackage()
        ' The parcel matches the order NewOrder builds: 06000 to 44100, 2.5 kg, 30×20×10.
        Dim parcel = "{""origin_zipcode"":""06000"",""destination_zipcode"":""44100"",""weight"":2.5,""length"":30,""width"":20,""height"":10,""reference"":""SO-49""}"
        Dim rates = Newtonsoft.Json.Linq.JObject.Parse(ModelFedex._getFedexRate(parcel))
        ' Replace changes only the weight from 2.5 to 12, so the heavier parcel's first rate total
        ' must be higher.
        Dim heavier = Newtonsoft.Json.Linq.JObject.Parse(ModelFedex._getFedexRate(parcel.Replace("2.5", "12")))
        Assert.True(CDec(heavier("rates")(0)("total")) > CDec(rates("rates")(0)("total")))
        Dim label = Newtonsoft.Json.Linq.JObject.Parse(ModelFedex._createFedexLabel(parcel))
        Assert.Contains(CStr(label("tracking_number")), Pdf(label("label_base64")))
        ' A parcel of weight 0 returns the string "0" instead of label JSON.
        Assert.Equal("0", ModelFedex._createFedexLabel("{""weight"":0}"))
    End Sub

    <Fact>
    Public Sub EstafetaRatesAPackageOverSoap()
        Dim services = ModelEstafeta._getEstafetaRate("50", 30, 20, 10, 2.5, "06000", "44100")
        ' Two services come back; their children are read through InnerText, so they are XML nodes
        ' from the SOAP answer.
        Assert.Equal(2, services.Count)
        Assert.Equal("Terrestre", services(0)("DescripcionServicio").InnerText)
        ' The last Estafeta request logged for order '50' must show the password element masked as
        ' "****".
        Assert.Contains("<est:contra>****</est:contra>", CStr(Scalar("SELECT request_str FROM pcg_request WHERE sale_order_id = '50' AND source = 'Estafeta' ORDER BY id DESC LIMIT 1")))
    End Sub

    <Fact>
    Public Sub ElektraStartHandlingMovesTheOrderToHandling()
        ' The test first posts a new order with status ready-for-handling to the configured orders
        ' endpoint, without its trailing slash.
        Dim orders = CStr(Scalar("SELECT value FROM m_configuration WHERE name = 'ENDPOINT_EK_ORDERS'"))
        Dim reference = Unique("EK-")
        Using web As New Net.WebClient
            web.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
            web.UploadString(orders.TrimEnd("/"c), "{""reference"":""" & reference & """,""status"":""ready-for-handling""}")
            ' The content type is switched to form encoding for the token request, whose JSON
            ' answer carries access_token.
            web.Headers(Net.HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Dim token = CStr(Newtonsoft.Json.Linq.JObject.Parse(web.UploadString(CStr(Scalar("SELECT value FROM m_configuration WHERE name = 'ENDPOINT_EK_TOKEN'")), "client_id=merchant"))("access_token"))
            ModelElektra._EK_starthandling(reference, token)
            web.Headers(Net.HttpRequestHeader.Authorization) = "Bearer " & token
            ' Reading the order back with the bearer token proves the start moved its status to
            ' handling.
            Assert.Equal("handling", CStr(Newtonsoft.Json.Linq.JObject.Parse(web.DownloadString(orders & reference))("status")))
            'A second start is refused (409): the refusal is in the request log.
            ModelElektra._EK_starthandling(reference, token)
            ' The latest Elektra request logged for this purchase order must contain 409 in its
            ' response.
            Assert.Contains("409", CStr(Scalar("SELECT response_str FROM pcg_request WHERE purchase_order_id = @p0 AND source = 'Elektra' ORDER BY id DESC LIMIT 1", reference)))
        End Using
    End Sub
End Class
