Imports System.Configuration
Imports FenroVan

''' <summary>Suppliers and purchasing, opened through the menu as a user would.</summary>
Public Class PurchasingTests
    Implements IDisposable

    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    Private ReadOnly Main As MDIParent1

    Public Sub New()
        TestSupport.Reset()
        Main = Forms.MDIParent1
        ' Main's form is shown in the constructor, so each test opens its screens from the menu.
        Main.UserID_lbl.Text = "1" 'a session, so Load skips the login
        Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function GridRow(grid As DataGridView, column As String, value As Object) As DataGridViewRow
        ' Cells are compared as strings, so a Long id matches an Integer or text cell value.
        ' Nothing is returned when no row matches.
        Return grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(column).Value) = CStr(value))
    End Function

    Private Shared Sub SelectRow(grid As DataGridView, column As String, value As Object)
        ' Making a cell of the row current selects that row for the list buttons. If the value is
        ' absent, GridRow returns Nothing and this line throws.
        grid.CurrentCell = GridRow(grid, column, value).Cells(column)
    End Sub

    'Runs action on the first shown form of type T while a dialog (ShowDialog) holds the test thread.
    Private Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' The same polling approach as in the product tests: the timer fires on the UI thread
        ' during ShowDialog and is disposed before the action runs once.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   timer.Dispose()
                                   action(f)
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function StandIn(path As String) As String
        Using web As New Net.WebClient
            ' The base URL comes from the CtiCargowiseHost setting. The tests use it for both the
            ' receipts path and the mail messages path.
            Return web.DownloadString(ConfigurationManager.AppSettings("CtiCargowiseHost") & path)
        End Using
    End Function

    Private Shared Function NewSupplier() As Long
        ' @p0 fills both supplier_name and fiscalname with one unique value.
        Return Exec("INSERT INTO supplier (supplier_type_id, supplier_name, fiscalname, active, date_created) VALUES (1, @p0, @p0, 1, NOW())", Unique("PROV"))
    End Function

    Private Shared Function NewProduct() As Long
        ' The name and the sku share one unique value, and both costs are 1.
        Return Exec("INSERT INTO product (product_name, seller_sku, cost_tax_inc, cost_tax_exc) VALUES (@p0, @p0, 1, 1)", Unique("SKU"))
    End Function

    'A purchase order of status 1 with one line of 10 units, written as the purchase order form writes it.
    Private Shared Function NewPurchaseOrder(ByRef detail_id As Long, Optional pedimento As String = "") As Long
        ' Each order gets its own new supplier. The pedimento defaults to an empty string unless a
        ' test needs a container.
        Dim po = Exec("INSERT INTO purchase_order_header (company_id, purchase_type_id, purchase_order_status_id, user_id, supplier_id, pedimento, date_add) VALUES (1, 1, 1, 1, @p0, @p1, NOW())", NewSupplier(), pedimento)
        ' Unit costs are 116 with tax and 100 without, for 10 ordered and 10 expected units.
        detail_id = Exec("INSERT INTO purchase_order_detail (purchase_order_id, product_id, quantity, expected_quantity, unit_cost_tax_inc, unit_cost_tax_exc, discount, purchase_order_status_id, date_add) " &
                         "VALUES (@p0, @p1, 10, 10, 116, 100, 0, 1, NOW())", po, NewProduct())
        Return po
    End Function

    <Fact>
    Public Sub CreatesSupplierFromTheListAndFiltersIt()
        Dim name = Unique("PROV")
        ' An inactive supplier with a different name, used to check the Activos and Inactivos
        ' filters.
        Dim off = Exec("INSERT INTO supplier (supplier_type_id, supplier_name, fiscalname, active) VALUES (1, @p0, 'X', 0)", name & "x")
        Main.ProveedoresToolStripMenuItem.PerformClick()
        Pump()
        Dim f = Forms.SupplierListfrm
        Assert.Same(Main, f.MdiParent)
        ' Armed before Button1 opens the supplier dialog modally.
        WhenShown(Of SupplierForm)(Sub(s)
                                       s.SupplierNameTxt.Text = name
                                       s.FiscalNameTxt.Text = name & " SA de CV"
                                       ' Type 2 is read back from v_supplierinfo as "Extranjero".
                                       s.SupplierTypeCB.SelectedValue = 2
                                       s.ContactNameTxt.Text = "Ana"
                                       s.ContactPhoneTxt.Text = "5550000"
                                       s.ContactEmailTxt.Text = "ana@example.com"
                                       s.Button1.PerformClick()
                                   End Sub)
        f.Button1.PerformClick()
        Dim dt = Table("SELECT supplier_id, fiscalname, supplier_type_name, active FROM v_supplierinfo WHERE supplier_name = @p0", name)
        Assert.Equal(1, dt.Rows.Count)
        ' All three values are compared as strings, with active read as "1".
        Assert.Equal({name & " SA de CV", "Extranjero", "1"}, {dt.Rows(0)("fiscalname"), dt.Rows(0)("supplier_type_name"), dt.Rows(0)("active")}.Select(Function(v) CStr(v)))
        Dim id = dt.Rows(0)("supplier_id")
        Assert.Equal(name, GridRow(f.DataGridView1, "supplier_id", id).Cells("supplier_name").Value)
        ' Before any filter is chosen, the list includes the inactive supplier.
        Assert.NotNull(GridRow(f.DataGridView1, "supplier_id", off))

        ' Each radio button reloads the grid, and the two filters are mutually exclusive.
        f.RadioButton1.IsChecked = True 'Activos
        Assert.NotNull(GridRow(f.DataGridView1, "supplier_id", id))
        Assert.Null(GridRow(f.DataGridView1, "supplier_id", off))
        f.RadioButton2.IsChecked = True 'Inactivos
        Assert.Null(GridRow(f.DataGridView1, "supplier_id", id))
        Assert.NotNull(GridRow(f.DataGridView1, "supplier_id", off))
    End Sub

    <Fact>
    Public Sub WritesOrderWithLinesMergedCostsAndLinkedSaleLine()
        Dim supplier = NewSupplier()
        Dim a = NewProduct(), b = NewProduct()
        ' A two-unit sale line for product b, in a new sale header whose id comes from the inner
        ' Exec.
        Dim sale_line = Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity) VALUES (@p0, @p1, 2)", Exec("INSERT INTO sale_order_header (customer_id) VALUES (27)"), b)
        Main.ComprasNuevaMenuItem.PerformClick()
        Pump()
        Dim f = Forms.PurchaseOrderForm
        Assert.Same(Main, f.MdiParent)
        ' A line is refused while the header has no id yet.
        f.Button2.PerformClick() 'a line before the header is saved
        Assert.Contains(Messages, Function(m) m.Contains("Guarde primero"))

        f.SupplierCB.SelectedValue = CInt(supplier)
        f.ReferenceTXT.Text = "REF-1"
        f.PedimentoTXT.Text = "PED-1"
        f.PaymentFormTXT.Text = "Contado"
        ' Button1 saves the header, and the new id appears in PurchaseOrderIdTXT.
        f.Button1.PerformClick()
        Dim po = CLng(f.PurchaseOrderIdTXT.Text)
        Assert.True(po > 0)

        ' Each array holds the product, quantity, cost with tax, cost without tax, discount and
        ' sale detail id. Product a is entered twice.
        For Each line In {({a, 5, 116, 100, 0, ""}), ({b, 2, 58, 50, 10, CStr(sale_line)}), ({a, 3, 116, 100, 0, ""})}
            f.ProductIdTXT.Text = line(0) : f.QuantityTXT.Text = line(1) : f.CostTaxIncTXT.Text = line(2) : f.CostTaxExcTXT.Text = line(3)
            ' The line reference is "L" plus the quantity, so a merged line shows which entries
            ' went into it.
            f.DiscountTXT.Text = line(4) : f.LineReferenceTXT.Text = "L" & line(1) : f.SaleDetailIdTXT.Text = line(5)
            f.Button2.PerformClick()
        Next
        Dim lines = Table("SELECT product_id, quantity, expected_quantity, unit_cost_tax_exc, linio_order_number, purchase_order_status_id FROM purchase_order_detail WHERE purchase_order_id = @p0 ORDER BY 1", po)
        Assert.Equal(2, lines.Rows.Count)
        ' The two lines of product a merge into one. Quantity is 5 + 3 = 8, expected_quantity is
        ' the last entered value of 3, and the references join as "L3|L5".
        Assert.Equal({CStr(a), "8", "3", "100.00", "L3|L5", "1"}, lines.Rows(0).ItemArray.Select(Function(v) CStr(v)))
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Dim h = Table("SELECT supplier_id, reference, pedimento, payment_form, total_tax_exc, total_tax_inc, purchase_order_status_id, user_id FROM purchase_order_header WHERE purchase_order_id = @p0", po).Rows(0)
        ' Totals without tax are 8×100 + 2×50 = 900, and with tax 8×116 + 2×58 = 1044. The
        ' discount of 10 does not lower these totals.
        Assert.Equal({CStr(supplier), "REF-1", "PED-1", "Contado", "900.00", "1044.00", "1", "1"}, h.ItemArray.Select(Function(v) CStr(v)))
        'The discount lowers the product's cost: 50 / 1.1, the entered 50 kept as its full cost.
        Dim pb = Table("SELECT cost_tax_exc, full_cost_tax_exc, discount FROM product WHERE product_id = @p0", b).Rows(0)
        Assert.Equal({"45.45", "50.00", "10.00"}, pb.ItemArray.Select(Function(v) CStr(v)))
        ' Linking the sale line sets its flag to this purchase order's id.
        Assert.Equal(po, CLng(Scalar("SELECT flag FROM sale_order_detail WHERE sale_order_detail_id = @p0", sale_line)))
    End Sub

    <Fact>
    Public Sub UpdatesLinesAndChangesStatusOfAnOpenedOrder()
        Dim detail As Long
        Dim po = NewPurchaseOrder(detail)
        Main.ComprasListadoComprasMenuItem.PerformClick()
        Pump()
        Dim list = Forms.PurchaseOrderList
        SelectRow(list.DataGridView1, "purchase_order_id", po)
        list.Button1.PerformClick()
        Pump()
        ' Finds the form opened for this particular order among any open purchase order forms.
        Dim f = Application.OpenForms.OfType(Of PurchaseOrderForm).Single(Function(x) x.PurchaseOrderIdTXT.Text = CStr(po))
        Dim row = GridRow(f.DataGridView1, "purchase_order_detail_id", detail)
        row.Cells("quantity").Value = 12
        row.Cells("discount").Value = 10
        ' Button3 saves the edited grid cells back to the detail row.
        f.Button3.PerformClick()
        Dim d = Table("SELECT quantity, expected_quantity, discount FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail).Rows(0)
        ' expected_quantity follows the new quantity of 12.
        Assert.Equal({"12", "12", "10.00"}, d.ItemArray.Select(Function(v) CStr(v)))
        ' 12 × 100 = 1200, and the discount does not reduce the total.
        Assert.Equal("1200.00", CStr(Scalar("SELECT total_tax_exc FROM purchase_order_header WHERE purchase_order_id = @p0", po)))
        ' On this path, 100 with a 10% discount gives the product a cost of 90.00.
        Assert.Equal("90.00", CStr(Scalar("SELECT p.cost_tax_exc FROM product p JOIN purchase_order_detail d ON d.product_id = p.product_id WHERE d.purchase_order_detail_id = @p0", detail)))

        f.StatusCB.SelectedValue = 2
        f.Button4.PerformClick()
        Assert.Equal(2, CInt(Scalar("SELECT purchase_order_status_id FROM purchase_order_header WHERE purchase_order_id = @p0", po)))
        Assert.Equal(2, CInt(Scalar("SELECT purchase_order_status_id FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)))
        ' The status change writes a track row reading "2/1", status 2 by user 1.
        Assert.Equal("2/1", CStr(Scalar("SELECT CONCAT(purchase_order_status_id, '/', user_id) FROM purchase_order_track WHERE purchase_order_id = @p0", po)))
        Assert.Equal("Recibida", GridRow(f.DataGridView1, "purchase_order_detail_id", detail).Cells("status_name").Value)
    End Sub

    <Fact>
    Public Sub CancelsOrderWithTypeAndReasonAndReleasesSaleLines()
        Dim detail As Long
        Dim po = NewPurchaseOrder(detail)
        ' The sale line is flagged with this order, so cancelling should clear the flag.
        Dim sale_line = Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, flag) VALUES (@p0, 1, 1, @p1)", Exec("INSERT INTO sale_order_header (customer_id) VALUES (27)"), po)
        Main.ComprasListadoComprasMenuItem.PerformClick()
        Pump()
        Dim list = Forms.PurchaseOrderList
        SelectRow(list.DataGridView1, "purchase_order_id", po)
        WhenShown(Of PurchaseOrderCancelList)(Sub(c)
                                                  c.CancelationTypeCB.SelectedValue = 2
                                                  c.CancelationReasonTXT.Text = "El proveedor no surte"
                                                  c.Button1.PerformClick()
                                              End Sub)
        list.Button2.PerformClick()
        Dim h = Table("SELECT purchase_order_status_id, cancel_type, canceled_by, cancel_reason FROM purchase_order_header WHERE purchase_order_id = @p0", po).Rows(0)
        ' Cancelling sets status 4, the chosen type 2, the session user 1 from the constructor,
        ' and the reason.
        Assert.Equal({"4", "2", "1", "El proveedor no surte"}, h.ItemArray.Select(Function(v) CStr(v)))
        Assert.Equal(4, CInt(Scalar("SELECT purchase_order_status_id FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)))
        Assert.Equal(4, CInt(Scalar("SELECT purchase_order_status_id FROM purchase_order_track WHERE purchase_order_id = @p0", po)))
        ' Cancelling sets the flag back to NULL.
        Assert.True(IsDBNull(Scalar("SELECT flag FROM sale_order_detail WHERE sale_order_detail_id = @p0", sale_line)))
        Assert.Equal("Cancelada", GridRow(list.DataGridView1, "purchase_order_id", po).Cells("status_name").Value)
    End Sub

    <Fact>
    Public Sub CancelDialogClosedWithoutTypeCancelsNothing()
        Dim detail As Long
        Dim po = NewPurchaseOrder(detail)
        Main.ComprasListadoComprasMenuItem.PerformClick()
        Pump()
        Dim list = Forms.PurchaseOrderList
        SelectRow(list.DataGridView1, "purchase_order_id", po)
        WhenShown(Of PurchaseOrderCancelList)(Sub(c)
                                                  c.CancelationReasonTXT.Text = "no"
                                                  ' After the asked-again message, Close ends the
                                                  ' dialog with no type chosen.
                                                  c.Button1.PerformClick() 'too short: the dialog asks again
                                                  c.Close()
                                              End Sub)
        list.Button2.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("Escriba la razon"))
        Assert.Contains(Messages, Function(m) m.Contains("Seleccione el tipo"))
        Dim h = Table("SELECT purchase_order_status_id, cancel_type FROM purchase_order_header WHERE purchase_order_id = @p0", po).Rows(0)
        Assert.Equal(1, CInt(h("purchase_order_status_id")))
        ' Neither the status nor cancel_type changes when the dialog closes without a type.
        Assert.True(IsDBNull(h("cancel_type")))
    End Sub

    <Fact>
    Public Sub AssignsRouteOperator()
        Dim detail As Long
        Dim po = NewPurchaseOrder(detail)
        Dim name = Unique("OP")
        Dim op = Exec("INSERT INTO operator (fullname, active) VALUES (@p0, 1)", name)
        Main.RecepcionOCToolStripMenuItem.PerformClick()
        Pump()
        Dim list = Forms.WarehousePurchaseOrderList
        Assert.Same(Main, list.MdiParent)
        SelectRow(list.DataGridView1, "purchase_order_id", po)
        WhenShown(Of WarehouseOperadorEnRuta)(Sub(o)
                                                  ' The operator is chosen by the id Exec returned.
                                                  ' The list's fullname column then shows that
                                                  ' operator's name.
                                                  o.OperadorIdCB.SelectedValue = CInt(op)
                                                  o.Button1.PerformClick()
                                              End Sub)
        list.Button1.PerformClick()
        Assert.Equal(op, CLng(Scalar("SELECT operator_id FROM purchase_order_header WHERE purchase_order_id = @p0", po)))
        Assert.Equal(name, GridRow(list.DataGridView1, "purchase_order_id", po).Cells("fullname").Value)
    End Sub

    Private Function OpenReception(po As Long) As WarehousePurchaseOrderForm
        Main.RecepcionOCToolStripMenuItem.PerformClick()
        Pump()
        Dim list = Forms.WarehousePurchaseOrderList
        SelectRow(list.DataGridView1, "purchase_order_id", po)
        ' Button2 of the reception list opens the selected order's reception form.
        list.Button2.PerformClick()
        Pump()
        Return Forms.WarehousePurchaseOrderForm
    End Function

    <Fact>
    Public Sub ReceivesLineIntoChosenLocation()
        Dim detail As Long
        Dim po = NewPurchaseOrder(detail)
        Dim wh = Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, @p0, 1, 1)", Unique("WH"))
        Dim loc = Exec("INSERT INTO location (warehouse_id, location_name, location_type_id, active) VALUES (@p0, 'REC-1', 1, 1)", wh)
        Dim product = CInt(Scalar("SELECT product_id FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)), other = NewProduct()
        ' The location already holds 3 units of the first product.
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 3)", product, loc)
        ' A second line of 2 units for another product, which has no stock in this location yet.
        Dim detail2 = Exec("INSERT INTO purchase_order_detail (purchase_order_id, product_id, quantity, purchase_order_status_id, date_add) VALUES (@p0, @p1, 2, 1, NOW())", po, other)
        Dim f = OpenReception(po)
        Assert.Equal(CStr(po), f.PurchaseOrderIdTXT.Text)
        SelectRow(f.DataGridView1, "purchase_order_detail_id", detail)
        f.QuantityRecTXT.Text = "8"
        f.InvoiceNbrTXT.Text = "F-100"
        f.InvoiceAmountTXT.Text = "1044"
        f.Button2.PerformClick() 'no location chosen yet
        Assert.Contains(Messages, Function(m) m.Contains("Seleccione la ubicación"))
        ' A refused reception leaves quantity_rec as NULL.
        Assert.True(IsDBNull(Scalar("SELECT quantity_rec FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)))

        WhenShown(Of WarehousePurchaseOrderRecLocationList)(Sub(l)
                                                                ' This combo takes the location id.
                                                                l.WarehouseIdCB.SelectedValue = CInt(loc)
                                                                l.Button1.PerformClick()
                                                            End Sub)
        f.Button1.PerformClick()
        ' The chosen location is kept in the form's location_id, and the label ends with its name.
        Assert.Equal(CInt(loc), f.location_id)
        Assert.EndsWith("/REC-1", f.LocationLBL.Text)
        SelectRow(f.DataGridView1, "purchase_order_detail_id", detail)
        f.Button2.PerformClick()
        Dim d = Table("SELECT quantity_rec, invoice_nbr, invoice_amount, purchase_order_status_id, reception_date IS NOT NULL FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail).Rows(0)
        ' The reception sets status 2 and a reception date, which the query returns as 1.
        Assert.Equal({"8", "F-100", "1044.00", "2", "1"}, d.ItemArray.Select(Function(v) CStr(v)))
        SelectRow(f.DataGridView1, "purchase_order_detail_id", detail2)
        f.QuantityRecTXT.Text = "2"
        f.Button2.PerformClick()

        'The received pieces are added to the location's stock, taken from no other location.
        Assert.Equal(11, CInt(Scalar("SELECT quantity FROM product_location WHERE product_id = @p0 AND location_id = @p1", product, loc)))
        ' The other product gets a new row in the location with its 2 units.
        Assert.Equal(2, CInt(Scalar("SELECT quantity FROM product_location WHERE product_id = @p0 AND location_id = @p1", other, loc)))
        ' No stock row was written for location id 0.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM product_location WHERE location_id = 0")))
        'The Kardex of purchases lists the move with the order, its supplier and invoice.
        Dim k As New WarehouseKardexStockMoves With {.kardex_product_id = product, .kardex_move_type_id = 1,
            .kardex_fechaInicio = Date.Today.ToString("yyyy-MM-dd") & " 00:00:00", .kardex_fechaFinal = Date.Today.ToString("yyyy-MM-dd") & " 23:59:59"}
        ' The filters are set before Show. Single() requires exactly one purchase move for the
        ' product today, showing the order id, the invoice and 8 units.
        k.Show()
        Dim move = k.DataGridView1.Rows.Cast(Of DataGridViewRow).Single()
        Assert.Equal({CStr(po), "F-100", "8"}, {"source", "reference_order_number", "quantity"}.Select(Function(c) CStr(move.Cells(c).Value)))
    End Sub

    <Fact>
    Public Sub SendsReceiptOfTheContainerToCti()
        Dim detail As Long
        ' The unique pedimento is what the container box is expected to show.
        Dim po = NewPurchaseOrder(detail, Unique("MSKU"))
        Dim f = OpenReception(po)
        f.CarrierTXT.Text = "Maersk"
        f.Button3.PerformClick()
        Assert.Contains(Messages, Function(m) m.Contains("Recepcion enviada a CTI"))
        Dim request = Table("SELECT request_str, response_str FROM pcg_request WHERE source = 'CTI-CargoWiseOC' AND sale_order_id = @p0", po).Rows(0)
        Assert.Contains("""carrier"":""Maersk""", request("request_str"))
        ' For order 57 and container "MSKU3f2a9c1b", the response would contain "Recibo registrado
        ' REC-57-MSKU3F2A9C1B".
        Assert.Contains("Recibo registrado REC-" & po & "-" & f.ContainerTXT.Text.ToUpper(), request("response_str"))
        Assert.Equal(1, CInt(Scalar("SELECT purchase_order_substatus_id FROM purchase_order_header WHERE purchase_order_id = @p0", po)))
        Assert.Equal(1, CInt(Scalar("SELECT purchase_order_substatus_id FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)))
        ' Sending sets substatus 1 on both the header and the line, and writes one subtrack row.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM purchase_order_subtrack WHERE purchase_order_id = @p0", po)))
        Dim product = Scalar("SELECT product_id FROM purchase_order_detail WHERE purchase_order_detail_id = @p0", detail)
        Assert.Contains("""purchase_order_id"":""" & po & """,""cliente_id"":""FENROLOR"",""carrier"":""Maersk"",""pedimento"":""" & f.ContainerTXT.Text & """", StandIn("/cti/receipts"))
        ' The sku sent is the product id, and the quantity is the 10 units ordered, since nothing
        ' has been received.
        Assert.Contains("{""sku"":""" & product & """,""cantidad"":10}", StandIn("/cti/receipts"))
    End Sub

    <Fact>
    Public Sub SendsTestMailThroughTheConfiguredHost()
        ' Sends the test mail with no arguments. The message body the service captured is then
        ' read from its mail path.
        ModelPurchase._sendEmail()
        Assert.Contains("mail send", Messages)
        Dim mails = StandIn("/smtp/messages")
        Assert.Contains("""to"":[""tester@mail.example""],""subject"":""Test Mail""", mails)
    End Sub
End Class
