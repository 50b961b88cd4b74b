Imports System.ComponentModel
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports FenroVan
Imports Newtonsoft.Json.Linq

''' <summary>
''' Almacen > Salidas > Salidas (WarehouseDeliveryOrderList): links, Enter, export, double-click and the
''' Aplicar actions with their log window; Almacen > Bitacora (WarehouseBitacora). Orders are found by
''' their channel reference; the 3PL warehouses are the services stand-in.
''' </summary>
Public Class WarehouseDeliveryTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the program's default form instances, the same ones that its own menu code opens.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    ''' <summary>
    ''' Every product that Pedido makes belongs to this supplier, so CrearOC has one supplier to
    ''' group by.
    ''' </summary>
    Private ReadOnly SupplierId As Integer

    Public Sub New()
        TestSupport.Reset()
        Dim email = Unique("u") & "@example.com"
        ' The password is stored as MD5('x') to match the "x" that _login is given; the
        ' menu_warehouse and warehouse_salidas flags give this user the Salidas actions.
        Exec("INSERT INTO user (email, pass, user_name, user_fullname, menu_warehouse, warehouse_salidas) VALUES (@p0, MD5('x'), @p1, 'Usuario Salidas', 1, 1)", email, Unique("alm"))
        ' Pedido reads user_id from MDIParent1.UserID_lbl afterwards, so the login has to happen
        ' here, before any order is made.
        ModelUser._login(email, "x")
        SupplierId = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", Unique("Proveedor "))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Copies OpenForms to a list first, because disposing a form removes it from that
        ' collection while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Private Shared Function Unique(prefix As String) As String
        ' Ten hex digits taken from a GUID, so references, SKUs and e-mails don't clash with rows
        ' left by earlier runs.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    'An order of one line (2 pieces of a product of the test's supplier) with a stored label; returns its reference.
    Private Function Pedido(Optional customer_id As Integer = 104, Optional tracking As String = "GUIA", Optional sku As String = Nothing) As String
        ' The reference takes the form "SAL" plus 10 hex digits, and the tests find the order by
        ' it.
        Dim ref = Unique("SAL")
        ' Costs of 116 with tax and 100 without give the 100.00 in the detail form and the 464
        ' total of the CrearOC test.
        Dim product = Exec("INSERT INTO product (supplier_id, product_name, seller_sku, codebar, cost_tax_inc, cost_tax_exc, is_kit, active, date_add) VALUES (@p0, 'Taza de ceramica', @p1, @p2, 116, 100, 0, 1, NOW())",
                           SupplierId, If(sku, Unique("SKU")), Unique("75"))
        ' With the default tracking "GUIA" the number becomes "GUIA" plus the reference; passing
        ' Nothing stores NULL instead, which is the order with no tracking number that Almex
        ' refuses.
        Dim id = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, sale_order_status_id, carrier_id, date_add, reference_order_number, tracking_number, shipping_recipient, mediation_status, count_items) " &
                      "VALUES (@p0, @p1, 1, 1, 1, NOW(), @p2, @p3, 'Ana Lopez', '', 1)", customer_id, Forms.MDIParent1.UserID_lbl.Text, ref, If(tracking Is Nothing, DBNull.Value, tracking & ref))
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, sale_order_status_id, date_add) VALUES (@p0, @p1, 2, 1, NOW())", id, product)
        ' The stored label is the Base64 text of "%PDF-1.4 guia " plus the reference, and
        ' DescargarGuia must write it back out decoded.
        Exec("INSERT INTO sale_order_tracking_number (sale_order_id, tracking_number, tracking_base64, date_created, label_type) VALUES (@p0, @p1, @p2, NOW(), 1)",
             id, "GUIA" & ref, Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("%PDF-1.4 guia " & ref)))
        Return ref
    End Function

    Private Shared Function Orden(ref As String) As DataRow
        ' Each order has a single line, so Rows(0) is that line; the line's status is renamed
        ' line_status so it doesn't collide with the header's sale_order_status_id.
        Return Table("SELECT h.*, d.sale_order_detail_id, d.sale_order_status_id AS line_status, d.flag, d.product_id, p.seller_sku FROM sale_order_header h JOIN sale_order_detail d ON d.sale_order_id = h.sale_order_id " &
                     "JOIN product p ON p.product_id = d.product_id WHERE h.reference_order_number = @p0", ref).Rows(0)
    End Function

    'A dropshipping location of a new warehouse.
    Private Shared Function Ubicacion(nombre As String, referencia As String) As Integer
        ' Warehouse type 2 with location type 3 makes the location dropshipping, so it is offered
        ' in DropshippingWarehouseList.
        Dim w = Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, @p1, 1, 2)", nombre, referencia)
        ' Returns the location's id, not the warehouse's; the tests expect this id in the order's
        ' warehouse_id.
        Return Exec("INSERT INTO location (warehouse_id, location_name, location_type_id, active) VALUES (@p0, 'Drop', 3, 1)", w)
    End Function

    'Salidas as the menu opens it, searched by the references.
    Private Function Salidas(ParamArray refs() As String) As WarehouseDeliveryOrderList
        Dim f = Forms.WarehouseDeliveryOrderList
        f.Show()
        Pump()
        ' The references are joined with commas, so one search finds several orders; the count
        ' check below fails if any reference is not found.
        f.SearchTxt.Text = String.Join(",", refs)
        f.Button3.PerformClick()
        Assert.Equal(refs.Length, f.DataGridView1.Rows.Count)
        Return f
    End Function

    Private Shared Sub Aplica(f As WarehouseDeliveryOrderList, accion As String)
        For Each row As DataGridViewRow In f.DataGridView1.Rows
            ' Ticks every row in the grid, so the action applies to every order that was searched
            ' for.
            row.Cells("chk").Value = True
        Next
        ' The action is chosen by its value, and the tests also pass values such as "Asignar ==>
        ' VALLEJO" or the separator "-------".
        f.ActionMerchantCB.SelectedValue = accion
        f.Button2.PerformClick()
        Pump()
    End Sub

    'The rows of the log window: pedido|estatus|mensaje.
    Private Function Log() As List(Of String)
        ' The log window's first three columns, joined with "|", give lines such as
        ' "123|OK|Surtido" that can be compared whole.
        Return Forms.WarehouseDeliveryOrderListLog.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(1).Value) & "|" & CStr(r.Cells(2).Value)).ToList()
    End Function

    'Answers the modal dialog of type T once it is shown.
    Private Shared Sub EnDialogo(Of T As Form)(accion As Action(Of T))
        Dim reloj As New Timer With {.Interval = 50}
        AddHandler reloj.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                   If d IsNot Nothing Then
                                       ' The timer is stopped before the action runs, so the
                                       ' action runs once even if a later tick comes while the
                                       ' dialog is still open.
                                       reloj.Stop()
                                       accion(d)
                                   End If
                               End Sub
        reloj.Start()
    End Sub

    Private Shared Function Recibidos(familia As String) As JArray
        ' The host comes from the CtiCargowiseHost app setting; its
        ' /warehouses3pl/{family}/received list gives the orders that warehouse family received.
        Dim host = ConfigurationManager.AppSettings("CtiCargowiseHost")
        Using wc As New WebClient
            Return JArray.Parse(wc.DownloadString(host & "/warehouses3pl/" & familia & "/received"))
        End Using
    End Function

    Private Shared Sub Link(l As LinkLabel)
        ' The protected OnLinkClicked is called through reflection, which raises LinkClicked just
        ' as a real click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(l, {New LinkLabelLinkClickedEventArgs(Nothing)})
    End Sub

    <Fact>
    Public Sub EnterSearchesAndTheLinksTickAndUntickEveryRow()
        Dim a = Pedido(), b = Pedido()
        Dim f = Forms.WarehouseDeliveryOrderList
        f.Show()
        Pump()
        f.SearchTxt.Text = a & "," & b
        ' OnKeyPress is raised with character 13, the Enter key, to show that Enter runs the same
        ' search as Button3.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.SearchTxt, {New KeyPressEventArgs(ChrW(13))})
        Assert.Equal(2, f.DataGridView1.Rows.Count)

        Link(f.LinkSelectAll)
        Assert.All(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(CBool(r.Cells("chk").Value)))
        Link(f.LinkUnselectAll)
        Assert.All(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.False(CBool(r.Cells("chk").Value)))
    End Sub

    <Fact>
    Public Sub ExportWritesTheTickedRows()
        Dim a = Pedido(), b = Pedido()
        Dim f = Salidas(a, b)
        ' Only the second order is ticked, so the export must leave the first one out.
        f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("reference_order_number").Value = b).Cells("chk").Value = True
        Dim antes = Date.Now
        f.Button5.PerformClick()

        ' The export file is looked for in the working directory under a name that begins with the
        ' full path text; written at most a second before the click, and Single requires exactly
        ' one such file.
        Dim archivo = Directory.GetFiles(".").Where(Function(p) Path.GetFileName(p).StartsWith("C:\MerchantExportCBT\salidas_")).Select(Function(p) New FileInfo(p)).Where(Function(i) i.LastWriteTime >= antes.AddSeconds(-1)).Single()
        Dim lineas = File.ReadAllLines(archivo.FullName)
        Assert.StartsWith("chk;count_items;sale_order_id;status_name;", lineas(0))
        ' One header line plus one data line: only the ticked order was written.
        Assert.Equal(2, lineas.Length)
        Assert.Contains(";" & b & ";", lineas(1))
        Assert.Contains("Se exporto correctamente", TestSupport.Messages)
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheOrderOpensItsDetail()
        Dim a = Pedido()
        Dim f = Salidas(a)
        Dim visto As String = Nothing
        EnDialogo(Of SaleOrderDetailForm)(Sub(d)
                                              visto = d.SaleOrderIdTxt.Text & "|" & d.ReferenceOrderTxt.Text & "|" & d.QuantityTxt.Text & "|" & d.CostTaxExcTxt.Text
                                              d.Close()
                                          End Sub)
        ' Double-clicking column 2 of row 0 opens SaleOrderDetailForm, whose fields EnDialogo
        ' reads and then closes.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.DataGridView1, {New DataGridViewCellEventArgs(2, 0)})
        ' Quantity 2 and the 100 cost without tax from Pedido, shown with two decimals, e.g.
        ' "57|SAL…|2|100.00".
        Assert.Equal(Orden(a)("sale_order_id") & "|" & a & "|2|100.00", visto)
    End Sub

    <Fact>
    Public Sub SurtidoSetsTheStatusLogsItAndTheWarehouseLogFindsIt()
        Dim a = Pedido(), b = Pedido()
        Aplica(Salidas(a, b), "Surtido")

        For Each ref In {a, b}
            Dim o = Orden(ref)
            ' Surtido sets status 2 on both the header and the line of each order.
            Assert.Equal(2, CInt(o("sale_order_status_id")))
            Assert.Equal(2, CInt(o("line_status")))
            Assert.Contains(o("sale_order_id") & "|OK|Surtido", Log())
        Next
        Assert.True(Forms.WarehouseDeliveryOrderListLog.Visible)

        'Almacen > Bitacora: the status history of both orders.
        Dim bit = Forms.WarehouseBitacora
        bit.Show()
        Pump()
        bit.SearchTxt.Text = a & "," & b
        bit.Button3.PerformClick()
        Assert.Equal(2, bit.DataGridView1.Rows.Count)
        ' The log lists status 2 as "Empacado", which is why the status set by Surtido appears
        ' under that name.
        Assert.All(bit.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal("Empacado", r.Cells("status_name").Value))
    End Sub

    <Fact>
    Public Sub CancelarKeepsTheReason()
        Dim a = Pedido()
        Dim f = Salidas(a)
        ' cancel_reason is set on the form directly, so Cancelar uses it and doesn't have to ask
        ' for a reason.
        f.cancel_reason = "Cliente desistio"
        Aplica(f, "Cancelar")
        Dim o = Orden(a)
        Assert.Equal(3, CInt(o("sale_order_status_id")))
        ' The reason is added to comments after "Cancelado: ", and status 3 marks the order as
        ' cancelled.
        Assert.Contains("Cancelado: Cliente desistio", CStr(o("comments")))
    End Sub

    <Fact>
    Public Sub NothingTickedOrTheSeparatorChangesNothing()
        Dim a = Pedido()
        Dim f = Salidas(a)
        f.ActionMerchantCB.SelectedValue = "Surtido"
        ' An action is chosen but no row is ticked, so the first "Seleccione una accion valida"
        ' message appears.
        f.Button2.PerformClick()
        ' The rows are ticked, but "-------" is the separator, not an action, so the second
        ' message appears.
        Aplica(f, "-------")
        Assert.Equal(1, CInt(Orden(a)("sale_order_status_id")))
        ' Both attempts leave the order at status 1, and each one showed the message once.
        Assert.Equal(2, TestSupport.Messages.Where(Function(m) m.Contains("Seleccione una accion valida")).Count())
    End Sub

    'Dropshipping: the location chosen in DropshippingWarehouseList gets the order through its 3PL.
    <Theory>
    <InlineData("ALMEX", "almex", "Almex")>
    <InlineData("BRILANEX", "brilanex", "Brilanex")>
    <InlineData("CTI", "ctigroup", "CTI")>
    <InlineData("CARGOWISE", "cargowise", "CTI-CargoWise")>
    <InlineData("NAVIPLASTIC", "naviplastic", "Naviplastic")>
    Public Sub DropshippingSendsTheOrderToTheWarehouseOfTheChosenLocation(referencia As String, familia As String, fuente As String)
        ' The tracking number becomes "GUIA&" plus the reference; the received order must carry it
        ' unchanged.
        Dim a = Pedido(tracking:="GUIA&")   'an ampersand that the XML senders must escape
        Dim destino = Ubicacion("Almacen " & referencia, referencia)
        ' Registered before Aplica, because Dropshipping opens DropshippingWarehouseList modally
        ' to ask for the location.
        EnDialogo(Of DropshippingWarehouseList)(Sub(d)
                                                    d.WarehouseIdCB.SelectedValue = destino
                                                    d.Button1.PerformClick()
                                                End Sub)
        Aplica(Salidas(a), "Dropshipping")

        Dim o = Orden(a)
        Assert.Equal(destino, CInt(o("warehouse_id")))
        ' A successful send leaves the order at status 6, with the location id in warehouse_id.
        Assert.Equal(6, CInt(o("sale_order_status_id")))
        ' Exactly one pcg_request row is written per send, and its source names the warehouse
        ' family.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM pcg_request WHERE sale_order_id = @p0 AND source = @p1", o("sale_order_id"), fuente)))
        Dim recibido = Recibidos(familia).Single(Function(r) CStr(r("order")) = CStr(o("sale_order_id")))
        Assert.Equal("GUIA&" & a, CStr(recibido("tracking")))
        Assert.Equal(2, CInt(recibido("lines")(0)("quantity")))
        ' The log gives the reference, then the warehouse name in upper case: "Almacen CTI" is
        ' logged as "CTI/ALMACEN CTI".
        Assert.Contains(o("sale_order_id") & "|OK|Enviado a " & referencia & "/ALMACEN " & referencia, Log())
    End Sub

    <Fact>
    Public Sub AWarehouseThatRefusesTheOrderLeavesItUnassigned()
        ' The empty SKU makes Naviplastic refuse the line, and its "Partida invalida" answer ends
        ' up in the pcg_request row.
        Dim a = Pedido(sku:="")
        Dim destino = Ubicacion("Almacen Naviplastic", "NAVIPLASTIC")
        ' Made before the dialog handler is registered, so this order doesn't search or show
        ' anything that the dialog handler could answer.
        Dim sinGuia = Pedido(tracking:=Nothing)
        EnDialogo(Of DropshippingWarehouseList)(Sub(d)
                                                    d.WarehouseIdCB.SelectedValue = destino
                                                    d.Button1.PerformClick()
                                                End Sub)
        Aplica(Salidas(a), "Dropshipping")
        Dim o = Orden(a)
        ' A refused order keeps status 1 and a NULL warehouse_id.
        Assert.Equal(1, CInt(o("sale_order_status_id")))
        Assert.True(IsDBNull(o("warehouse_id")))
        Assert.Contains(o("sale_order_id") & "|ERROR|Naviplastic no acepto el pedido", Log())
        Assert.Contains("Partida invalida", CStr(Scalar("SELECT response_str FROM pcg_request WHERE sale_order_id = @p0", o("sale_order_id"))))

        'Almex refuses an order without tracking number before sending it.
        Ubicacion("ALMEX", "ALMEX")
        ' "Asignar ==> ALMEX" asks for no dialog; the order without a tracking number is refused
        ' before anything is sent.
        Aplica(Salidas(sinGuia), "Asignar ==> ALMEX")
        Assert.Equal(1, CInt(Orden(sinGuia)("sale_order_status_id")))
        Assert.Contains(Orden(sinGuia)("sale_order_id") & "|ERROR|No se puede enviar, falta numero de guia", Log())
    End Sub

    <Fact>
    Public Sub ReenvioDropSendsAgainToTheOrdersWarehouse()
        Dim a = Pedido()
        Dim destino = Ubicacion("Almacen CTI", "CTI")
        ' The warehouse is put on the order directly, the way an earlier dropshipping send would
        ' have left it.
        Exec("UPDATE sale_order_header SET warehouse_id = @p0 WHERE reference_order_number = @p1", destino, a)
        Aplica(Salidas(a), "ReenvioDrop")
        Dim o = Orden(a)
        ' A resend leaves the status as it was; only the received list shows that a second send
        ' happened.
        Assert.Equal(1, CInt(o("sale_order_status_id")))
        Assert.Single(Recibidos("ctigroup"), Function(r) CStr(r("order")) = CStr(o("sale_order_id")))
        Assert.Contains(o("sale_order_id") & "|OK|Enviado a CTI/ALMACEN CTI", Log())
    End Sub

    'What the action needs is missing: no location of SEVILLA, no dropshipping warehouse on the order, no purchase order on the line.
    <Fact>
    Public Sub AplicarWithoutLocationWarehouseOrPurchaseOrderChangesAndSendsNothing()
        Dim a = Pedido()
        Dim id = Orden(a)("sale_order_id")
        ' With no SEVILLA location, the message goes to a message box rather than to the log
        ' window.
        Aplica(Salidas(a), "Asignar ==> SEVILLA")
        Assert.Contains("No existe una ubicacion del almacen SEVILLA", TestSupport.Messages)
        Aplica(Salidas(a), "ReenvioDrop")
        Assert.Contains(id & "|ERROR|El pedido no tiene almacen de dropshipping", Log())
        Aplica(Salidas(a), "DropBrilanex-Reenvio")
        ' DropBrilanex-Reenvio needs a purchase order in the line's flag, and Pedido never sets
        ' one.
        Assert.Contains(id & "|ERROR|El pedido no tiene OC", Log())
        Dim o = Orden(a)
        Assert.Equal(1, CInt(o("sale_order_status_id")))
        Assert.True(IsDBNull(o("warehouse_id")))
        ' None of the three attempts wrote a pcg_request row.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM pcg_request WHERE sale_order_id = @p0", id)))
    End Sub

    <Fact>
    Public Sub AsignarVallejoServesTheOrderFromVallejo()
        Dim a = Pedido()
        Ubicacion("VALLEJO", "VALLEJO")
        ' MIN picks the lowest VALLEJO location of type 1 or 3, so older VALLEJO locations still
        ' in the database decide which id the action has to use.
        Dim vallejo = CInt(Scalar("SELECT MIN(location_id) FROM mu_v_locationinfo WHERE warehouse_name = 'VALLEJO' AND location_type_id IN (1,3)"))
        Aplica(Salidas(a), "Asignar ==> VALLEJO")
        Dim o = Orden(a)
        Assert.Equal(vallejo, CInt(o("warehouse_id")))
        Assert.Equal(6, CInt(o("sale_order_status_id")))
    End Sub

    <Fact>
    Public Sub GarantiaRecordsTheWarrantyOfEachOrder()
        Dim a = Pedido()
        EnDialogo(Of WarehouseWarrantyTypeList)(Sub(d)
                                                    d.WarrantyTypeIdCB.SelectedValue = 2
                                                    d.WarrantyCommentsTXT.Text = "Pantalla rota"
                                                    ' The dialog's type, comments and confirmation are
                                                    ' what the Garantia action records for each ticked
                                                    ' order.
                                                    d.Button1.PerformClick()
                                                End Sub)
        Aplica(Salidas(a), "Garantia")
        Dim w = Table("SELECT * FROM sale_order_warranty WHERE sale_order_id = @p0", Orden(a)("sale_order_id")).Rows.Cast(Of DataRow).Single()
        Assert.Equal(2, CInt(w("warranty_type_id")))
        Assert.Equal("Pantalla rota", w("comments"))
        ' The tracking_number column gets this fixed text, not the order's label.
        Assert.Equal("Las guias ya no se guardan aqui", w("tracking_number"))
    End Sub

    <Fact>
    Public Sub CrearOCMakesOnePurchaseOrderForTheSupplierAndLinksTheLines()
        Dim a = Pedido(), b = Pedido()
        Aplica(Salidas(a, b), "CrearOC")
        ' CrearOC stores the new purchase order's id in the line's flag, so both orders having the
        ' same flag means one purchase order.
        Dim po = Orden(a)("flag")
        Assert.Equal(po, Orden(b)("flag"))
        Dim h = Table("SELECT * FROM purchase_order_header WHERE purchase_order_id = @p0", po).Rows(0)
        Assert.Equal(SupplierId, CInt(h("supplier_id")))
        ' Two orders of 2 pieces at 116 with tax each: 2 × 2 × 116 = 464.
        Assert.Equal(464D, CDec(h("total_tax_inc")))
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM purchase_order_detail WHERE purchase_order_id = @p0 AND quantity = 2", po)))
    End Sub

    <Fact>
    Public Sub DropBrilanexCrearOCSendsTheOrderUnderItsPurchaseOrder()
        Dim a = Pedido()
        Aplica(Salidas(a), "DropBrilanex-CrearOC")
        Dim o = Orden(a)
        Assert.False(IsDBNull(o("flag")))
        ' Brilanex receives the order under the purchase order id, with its reference being "MKZ"
        ' plus that id.
        Dim recibido = Recibidos("brilanex").Single(Function(r) CStr(r("reference")) = "MKZ" & o("flag"))
        Assert.Equal(CStr(o("flag")), CStr(recibido("order")))
        ' The pcg_request row also keeps the purchase order id.
        Assert.Equal(CStr(o("flag")), CStr(Scalar("SELECT purchase_order_id FROM pcg_request WHERE sale_order_id = @p0 AND source = 'Brilanex'", o("sale_order_id"))))
    End Sub

    <Fact>
    Public Sub DescargarGuiaSavesTheStoredLabel()
        Dim a = Pedido()
        Dim id = Orden(a)("sale_order_id")
        Aplica(Salidas(a), "DescargarGuia")
        ' The label is written decoded, as C:\MerchantExportCBT\guias\ followed by the
        ' sale_order_id and ".pdf".
        Assert.Equal("%PDF-1.4 guia " & a, File.ReadAllText("C:\MerchantExportCBT\guias\" & id & ".pdf"))
        Assert.Contains(id & "|OK|Guia descargada en C:\MerchantExportCBT\guias\" & id & ".pdf", Log())
    End Sub

    <Fact>
    Public Sub ActualizaEstatusMkpTakesTheMarketplaceStatus()
        Dim a = Pedido(customer_id:=23)
        Using wc As New WebClient
            wc.Headers(HttpRequestHeader.ContentType) = "application/json"
            ' Customer 23 puts the order on the marketplace whose endpoint, read from
            ' m_configuration, is given "shipped" for this reference.
            wc.UploadString(CStr(Scalar("SELECT value FROM m_configuration WHERE name = 'ENDPOINT_LN_ORDERS'")), "{""reference"":""" & a & """,""status"":""shipped""}")
        End Using
        ' ActualizaEstatusMkp reads the status back from that endpoint and stores it in
        ' shipping_status.
        Aplica(Salidas(a), "ActualizaEstatusMkp")
        Assert.Equal("shipped", Orden(a)("shipping_status"))
        Assert.Contains(Orden(a)("sale_order_id") & "|OK|Estatus actualizado", Log())
    End Sub

    <Fact>
    Public Sub BitacoraExportsAndItsDoubleClicksOpenTheOrderAndThePurchaseOrder()
        Dim a = Pedido()
        ' Entregado sets the status that the Bitacora then lists under "Entregado".
        Aplica(Salidas(a), "Entregado")
        Dim bit = Forms.WarehouseBitacora
        bit.Show()
        Pump()
        bit.SearchTxt.Text = a
        bit.Button3.PerformClick()
        Assert.Equal("Entregado", bit.DataGridView1.Rows(0).Cells("status_name").Value)

        ' Only the ticked row goes into the export.
        bit.DataGridView1.Rows(0).Cells("chk").Value = True
        'The file is written, then the folder is opened: this Mono finds no program to open it with.
        Assert.Throws(Of Win32Exception)(Sub() bit.Button5.PerformClick())
        ' Asserts that the export file in the working directory, named with the same path text,
        ' has a line that contains the order's reference.
        Assert.Contains(Directory.GetFiles(".").Where(Function(p) Path.GetFileName(p).StartsWith("C:\MerchantExportCBT\bitacora_ventas_")).SelectMany(Function(p) File.ReadAllLines(p)), Function(l) l.Contains(";" & a & ";"))

        Dim visto As String = Nothing
        EnDialogo(Of SaleOrderDetailForm)(Sub(d)
                                              visto = d.SaleOrderIdTxt.Text
                                              d.Close()
                                          End Sub)
        ' The current cell is moved to the cell being double-clicked, so the grid is in the state
        ' a real double-click would leave it.
        bit.DataGridView1.CurrentCell = bit.DataGridView1.Rows(0).Cells(2)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bit.DataGridView1, {New DataGridViewCellEventArgs(2, 0)})
        Assert.Equal(CStr(Orden(a)("sale_order_id")), visto)

        'The purchase order column opens the dashboard page only for an order with a purchase order
        '(this Mono can't start the browser: the attempt ends in Win32Exception).
        Dim doble = GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Before CrearOC the order has no purchase order, so this double-click opens nothing and
        ' throws no exception.
        doble.Invoke(bit.DataGridView1, {New DataGridViewCellEventArgs(11, 0)})
        ' CrearOC gives the order a purchase order, and the search is run again so the Bitacora
        ' grid shows it.
        Aplica(Salidas(a), "CrearOC")
        bit.Button3.PerformClick()
        bit.DataGridView1.CurrentCell = bit.DataGridView1.Rows(0).Cells(11)
        ' Invoking through reflection wraps the handler's exception in TargetInvocationException,
        ' so the Win32Exception is found in InnerException.
        Dim e = Assert.Throws(Of TargetInvocationException)(Sub() doble.Invoke(bit.DataGridView1, {New DataGridViewCellEventArgs(11, 0)}))
        Assert.IsType(Of Win32Exception)(e.InnerException)
    End Sub
End Class
