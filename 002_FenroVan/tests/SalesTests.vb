Imports System.IO
Imports System.Reflection
Imports FenroVan

''' <summary>
''' Sales: new sale order, sales balance log and its export, order detail and
''' the payment change reached from it, and the status writers of ModelSales.
''' </summary>
Public Class SalesTests

    Private Shared ReadOnly Property Forms As Object
        Get
            Return FenroVan.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>A user as the login leaves it: its id in MDIParent1.UserID_lbl, the main window shown.</summary>
    Private Shared Function Login(tag As String) As Long
        ' The user name "vendedor " plus the tag is what the sales log later shows in user_name.
        Dim userId = Exec("INSERT INTO user (email, user_name) VALUES (@p0, @p1)", tag & "@example.com", "vendedor " & tag)
        Dim main As MDIParent1 = FenroVan.My.MyProject.Forms.MDIParent1
        main.UserID_lbl.Text = userId
        ' MDIParent1 is a default instance shared by all tests, so it is shown only when hidden;
        ' its menus open the forms the later helpers drive.
        If Not main.Visible Then main.Show()
        Pump()
        Return userId
    End Function

    ''' <summary>Runs a protected On* event raiser of a control, as a key press or a click would.</summary>
    Private Shared Sub Raise(target As Object, onMethod As String, args As EventArgs)
        ' The loop walks from the target's own type up through its base types until one declares
        ' the method for this argument type; on a TextBox, OnKeyDown is found on Control. If none
        ' declares it, t becomes Nothing and the next GetMethod call throws.
        Dim t = target.GetType()
        Dim m As MethodInfo = Nothing
        While m Is Nothing
            ' NonPublic is needed because On* raisers are protected; the parameter type is taken
            ' from the runtime type of args.
            m = t.GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {args.GetType()}, Nothing)
            t = t.BaseType
        End While
        m.Invoke(target, {args})
    End Sub

    Private Shared Function Joined(row As DataRow) As String
        ' Values are joined with "|" in invariant culture, so decimals compare as "480.00"
        ' whatever the machine's culture.
        Return String.Join("|", row.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)))
    End Function

    Private Class Catalog
        Public Tag, Ref As String
        Public SupplierId, Product1, Product2, CustomerId As Long
    End Class

    ''' <summary>A supplier with two products, a customer of the given group and a purchase order
    ''' (reference = the order reference) that holds the c1/c2/c3 costs of both products.</summary>
    Private Shared Function NewCatalog(grouptype As Integer) As Catalog
        ' Eight hex characters of a new Guid tag every name and reference, so rows left by earlier
        ' runs are not matched.
        Dim c As New Catalog With {.Tag = Guid.NewGuid().ToString("N").Substring(0, 8)}
        c.Ref = "REF-" & c.Tag
        c.SupplierId = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", "Prov " & c.Tag)
        c.Product1 = Exec("INSERT INTO product (supplier_id, product_name, seller_sku, cost_tax_exc, active) VALUES (@p0, @p1, @p2, 100, 1)", c.SupplierId, "Bocina " & c.Tag, "BOC-" & c.Tag)
        c.Product2 = Exec("INSERT INTO product (supplier_id, product_name, seller_sku, cost_tax_exc, active) VALUES (@p0, @p1, @p2, 50, 1)", c.SupplierId, "Cable " & c.Tag, "CAB-" & c.Tag)
        c.CustomerId = Exec("INSERT INTO customer (customer_name, grouptype, enable) VALUES (@p0, @p1, 1)", "Canal " & c.Tag, grouptype)
        Dim po = Exec("INSERT INTO purchase_order_header (reference, purchase_order_status_id, date_add) VALUES (@p0, 1, NOW())", c.Ref)
        ' Only c2 (150 and 90) matches the sale unit prices asserted later, and only c3 (80 and
        ' 40) matches the type-two purchase costs; with quantities 2 and 3 the sale total is 2 ×
        ' 150 + 3 × 90 = 570.
        Exec("INSERT INTO purchase_order_detail (purchase_order_id, product_id, quantity, c1, c2, c3) VALUES (@p0, @p1, 5, 100, 150, 80)", po, c.Product1)
        Exec("INSERT INTO purchase_order_detail (purchase_order_id, product_id, quantity, c1, c2, c3) VALUES (@p0, @p1, 5, 50, 90, 40)", po, c.Product2)
        Return c
    End Function

    ''' <summary>Ventas > Nueva, as the menu opens it, filled the way a user fills it.</summary>
    Private Shared Function OpenNewSale(c As Catalog, saleType As Integer) As SaleOrderFormfrm
        Dim main As MDIParent1 = FenroVan.My.MyProject.Forms.MDIParent1
        ' The menu item creates the form as the application does, and the default instance is read
        ' after it.
        main.VentasNuevaMenuItem.PerformClick()
        Pump()
        Dim f As SaleOrderFormfrm = FenroVan.My.MyProject.Forms.SaleOrderFormfrm
        ' Each combo is set through Pick so its selection events fire; carrier 4 and the comment
        ' text are read back from the saved header.
        Pick(f.CBSaleOrderType_id, saleType)
        Pick(f.CBCustomer_id, c.CustomerId)
        Pick(f.CBCarrier_id, 4)
        f.TxtComments.Text = "venta " & c.Tag
        f.TxtReferenceOrderNumber.Text = c.Ref
        Pick(f.CBSupplier_id, c.SupplierId)
        Return f
    End Function

    ''' <summary>Chooses the list entry whose value is the given id, as a click on it would.</summary>
    Private Shared Sub Pick(list As ListControl, id As Long)
        ' The list must be bound to a DataTable; rows are scanned in order and the first whose
        ' ValueMember equals the id is selected.
        Dim rows = CType(list.DataSource, DataTable).Rows
        For i = 0 To rows.Count - 1
            If Convert.ToInt64(rows(i)(list.ValueMember)) = id Then list.SelectedIndex = i : Return
        Next
        ' A missing id fails at once instead of leaving the previous entry selected.
        Throw New ArgumentException("no entry " & id)
    End Sub

    Private Shared Sub AddLine(f As SaleOrderFormfrm, productId As Long, name As String, qty As Integer)
        f.TxtSearchSellerSku.Text = "SKU *" & productId & " -> " & name
        ' Enter in the search box adds the product as the grid's last row, which the next line
        ' relies on.
        Raise(f.TxtSearchSellerSku, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Dim r = f.DataGridView1.Rows.Count - 1
        ' The quantity cell is made current and given its value before CellEndEdit is raised for
        ' column 3, so the form recomputes the line and the total as after a real edit.
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(r).Cells("quantity")
        f.DataGridView1.Rows(r).Cells("quantity").Value = qty
        Raise(f.DataGridView1, "OnCellEndEdit", New DataGridViewCellEventArgs(3, r))
    End Sub

    <Fact>
    Public Sub NewSaleOrderWithTwoLinesIsSaved()
        Dim c = NewCatalog(2)
        Dim userId = Login(c.Tag)
        TestSupport.Reset()
        Dim f = OpenNewSale(c, 1)
        AddLine(f, c.Product1, "Bocina", 2)
        AddLine(f, c.Product2, "Cable", 3)
        Assert.Equal("570.00", f.TxtExtendedPrice.Text)   ' 2 x 150 + 3 x 90

        ' Saving records the creation message with the new id and disposes the form, which the
        ' last assert checks.
        f.Button1.PerformClick()

        Dim h = Table("SELECT * FROM sale_order_header WHERE reference_order_number = @p0", c.Ref)
        Assert.Equal(1, h.Rows.Count)
        Dim id = h.Rows(0)("sale_order_id")
        Assert.Contains("Se creo OV CBT: " & id, TestSupport.Messages)
        Assert.Equal(c.CustomerId, CLng(h.Rows(0)("customer_id")))
        ' The header's user is the one Login put in MDIParent1.UserID_lbl.
        Assert.Equal(userId, CLng(h.Rows(0)("user_id")))
        Assert.Equal(1, CInt(h.Rows(0)("sale_order_type_id")))
        Assert.Equal(1, CInt(h.Rows(0)("sale_order_status_id")))
        Assert.Equal(4, CInt(h.Rows(0)("carrier_id")))
        Assert.Equal(570D, CDec(h.Rows(0)("total_price_tax_inc")))
        Assert.Equal(150D, CDec(h.Rows(0)("total_cost_tax_inc")))     ' costs summed once per line, as the form does
        Assert.Equal("venta " & c.Tag, CStr(h.Rows(0)("comments")))
        Dim d = Table("SELECT product_id, quantity, unit_price_tax_inc, unit_price_tax_exc, sale_order_status_id FROM sale_order_detail WHERE sale_order_id = @p0 ORDER BY sale_order_detail_id", id)
        Assert.Equal(2, d.Rows.Count)
        ' Each line keeps its c2 price (150.00, 90.00) and the tax-excluded 100.00 and 50.00.
        Assert.Equal(c.Product1 & "|2|150.00|100.00|1", Joined(d.Rows(0)))
        Assert.Equal(c.Product2 & "|3|90.00|50.00|1", Joined(d.Rows(1)))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub SaveWithoutLinesOrReferenceIsRefused()
        Dim c = NewCatalog(2)
        Login(c.Tag)
        TestSupport.Reset()
        Dim f = OpenNewSale(c, 1)
        AddLine(f, c.Product1, "Bocina", 1)
        ' Removing the only line leaves an order with no lines, which the save refuses with an
        ' error message.
        f.DataGridView1.Rows.RemoveAt(0)
        f.Button1.PerformClick()
        Assert.Contains("Ocurrio un error al crear orden de venta.", TestSupport.Messages)

        AddLine(f, c.Product1, "Bocina", 1)
        ' With a line present again, the reference "R1" is still refused with the request for a
        ' reference number.
        f.TxtReferenceOrderNumber.Text = "R1"
        f.Button1.PerformClick()
        Assert.Contains("Escriba el numero de pedido de referencia para esta orden.", TestSupport.Messages)
        ' Neither refused attempt wrote a header for this customer.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM sale_order_header WHERE customer_id = @p0", c.CustomerId)))
        f.Close()
    End Sub

    <Fact>
    Public Sub TypeTwoSaleWritesTheMxPurchaseOrder()
        ' Customer group 1 with sale type 2 makes the save also write a purchase order in the
        ' merchantu_mx schema, found by the same reference.
        Dim c = NewCatalog(1)
        Login(c.Tag)
        TestSupport.Reset()
        Dim f = OpenNewSale(c, 2)
        AddLine(f, c.Product1, "Bocina", 2)
        AddLine(f, c.Product2, "Cable", 1)
        f.Button1.PerformClick()

        Dim po = Table("SELECT purchase_order_id, company_id, supplier_id, total_tax_exc, comments, payment_form FROM merchantu_mx.purchase_order_header WHERE reference = @p0", c.Ref)
        Assert.Equal(1, po.Rows.Count)
        Assert.Contains("Se creo OC Lormelix: " & po.Rows(0)("purchase_order_id"), TestSupport.Messages)
        Assert.Equal(po.Rows(0)(0) & "|3|86|120.00|Creada automaticamente desde Merch CBT|Contado", Joined(po.Rows(0)))   ' 120 = c3 80 + 40
        Dim rows = Table("SELECT product_id, quantity, unit_cost_tax_exc FROM merchantu_mx.purchase_order_detail WHERE purchase_order_id = @p0 ORDER BY product_id", po.Rows(0)(0))
        Assert.Equal(2, rows.Rows.Count)
        ' Each line costs its c3 value, 80.00 and 40.00, for the ordered quantities 2 and 1.
        Assert.Equal(c.Product1 & "|2|80.00", Joined(rows.Rows(0)))
        Assert.Equal(c.Product2 & "|1|40.00", Joined(rows.Rows(1)))
        ' The sale order itself is saved as well, with type 2.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM sale_order_header WHERE reference_order_number = @p0 AND sale_order_type_id = 2", c.Ref)))
    End Sub

    <Fact>
    Public Sub ExistingOrderOpensWithItsTotalAndSavesChanges()
        Dim c = NewCatalog(2)
        Dim userId = Login(c.Tag)
        ' Written straight to the database: status 1, carrier 4 and a total of 450 = 3 × 150 for
        ' its single line.
        Dim id = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, payment_id, sale_order_status_id, carrier_id, date_add, comments, reference_order_number, total_price_tax_inc) " &
                      "VALUES (@p0, @p1, 1, 1, 1, 4, NOW(), 'previa', @p2, 450)", c.CustomerId, userId, c.Ref)
        Dim det = Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, unit_price_tax_inc, unit_price_tax_exc, sale_order_status_id, date_add) VALUES (@p0, @p1, 3, 150, 100, 1, NOW())", id, c.Product1)
        TestSupport.Reset()
        ' A new instance rather than the default one; SourceLBL "2" and the order id are set
        ' before Show so the form loads this order rather than starting a new one.
        Dim f As New SaleOrderFormfrm
        f.SourceLBL.Text = "2"
        f.TxtSaleOrderId.Text = id
        f.Show()
        Pump()
        ' Status 1 is shown as "Nuevo".
        Assert.Equal("Nuevo", f.TextBox11.Text)
        Assert.Equal(1, f.DataGridView1.Rows.Count)

        f.DataGridView1.Rows(0).Cells("price").Value = "160"
        ' Column 5 is the price cell; after CellEndEdit the total becomes 3 × 160 = 480.
        Raise(f.DataGridView1, "OnCellEndEdit", New DataGridViewCellEventArgs(5, 0))
        f.TxtComments.Text = "cambiada"
        f.Button1.PerformClick()
        ' Updating an order records the same message as creating one.
        Assert.Contains("Se creo OV CBT: " & id, TestSupport.Messages)
        Assert.Equal("cambiada|480.00", Joined(Table("SELECT comments, total_price_tax_inc FROM sale_order_header WHERE sale_order_id = @p0", id).Rows(0)))
        Assert.Equal("3|160.00", Joined(Table("SELECT quantity, unit_price_tax_inc FROM sale_order_detail WHERE sale_order_detail_id = @p0", det).Rows(0)))

        ' With no lines the stored total stays in the price box (the query now selects it).
        Dim empty = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, payment_id, sale_order_status_id, carrier_id, date_add, comments, reference_order_number, total_price_tax_inc) " &
                         "VALUES (@p0, @p1, 1, 1, 1, 4, NOW(), '', @p2, 75.5)", c.CustomerId, userId, c.Ref & "b")
        Dim g As New SaleOrderFormfrm
        g.SourceLBL.Text = "2"
        g.TxtSaleOrderId.Text = empty
        g.Show()
        Pump()
        ' The stored 75.5 is shown with two decimals.
        Assert.Equal("75.50", g.TxtExtendedPrice.Text)
        g.Close()
    End Sub

    <Fact>
    Public Sub StatusChangesAreTracked()
        Dim tag = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim userId = Login(tag)
        Dim id = Exec("INSERT INTO sale_order_header (sale_order_status_id, date_add, reference_order_number) VALUES (1, NOW(), @p0)", tag)
        Dim det = Exec("INSERT INTO sale_order_detail (sale_order_id, sale_order_status_id, date_add) VALUES (@p0, 1, NOW())", id)

        ' _updSaleOrderStatus sets status 6 on both header and line and writes a tracking row;
        ' _addSaleTracking only writes a row for 7, so the header stays at 6.
        ModelSales._updSaleOrderStatus(id, det, 6)
        ModelSales._addSaleTracking(id, det, 7)
        ModelSales._updSaleOrderDropshipping(id, 34)
        ModelSales._updateSaleOrderLocation_Kit(id, "12,15,")

        Assert.Equal("6|34|12,15,", Joined(Table("SELECT sale_order_status_id, warehouse_id, location_id_kit FROM sale_order_header WHERE sale_order_id = @p0", id).Rows(0)))
        Assert.Equal(6L, CLng(Scalar("SELECT sale_order_status_id FROM sale_order_detail WHERE sale_order_detail_id = @p0", det)))
        ' Each tracking row carries the line id and the user from MDIParent1.UserID_lbl; exactly
        ' two dated rows show the warehouse and kit-location writers add none.
        Dim t = Table("SELECT sale_order_detail_id, sale_order_status_id, user_id FROM sale_order_tracking WHERE sale_order_id = @p0 AND date_created IS NOT NULL ORDER BY id", id)
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(det & "|6|" & userId, Joined(t.Rows(0)))
        Assert.Equal(det & "|7|" & userId, Joined(t.Rows(1)))
    End Sub

    ''' <summary>An order of two lines (the first a kit of two pieces) in one cart with another order.</summary>
    Private Shared Function NewLoggedOrder(c As Catalog, userId As Long) As Long
        ' Product1 becomes a kit of two Product2 pieces, which the detail form lists in its kit
        ' grid.
        Exec("UPDATE product SET is_kit = 1 WHERE product_id = @p0", c.Product1)
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity) VALUES (@p0, @p1, 2)", c.Product1, c.Product2)
        ' The header carries the recipient "Ana Ruiz", mediation status claim_opened, two items
        ' and a total of 300.
        Dim id = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, sale_order_status_id, carrier_id, date_add, reference_order_number, shipping_id_number, " &
                      "shipping_recipient, count_items, mediation_status, total_price_tax_inc) VALUES (@p0, @p1, 1, 1, 4, NOW(), @p2, @p3, 'Ana Ruiz', 2, 'claim_opened', 300)", c.CustomerId, userId, c.Ref, "C" & c.Tag)
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, unit_price_tax_inc, sale_order_status_id, date_add) VALUES (@p0, @p1, 1, 200, 1, NOW())", id, c.Product1)
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, unit_price_tax_inc, sale_order_status_id, date_add) VALUES (@p0, @p1, 2, 50, 1, NOW())", id, c.Product2)
        ' A second order with the same shipping_id_number shares the cart; its reference is the
        ' first one with "b" added.
        Dim other = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, sale_order_status_id, date_add, reference_order_number, shipping_id_number) VALUES (@p0, @p1, 1, 1, NOW(), @p2, @p3)", c.CustomerId, userId, c.Ref & "b", "C" & c.Tag)
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, sale_order_status_id, date_add) VALUES (@p0, @p1, 1, 1, NOW())", other, c.Product2)
        ' The statement supplies the balance 240 and commission 30 that the log shows on the
        ' order's rows.
        Exec("INSERT INTO sale_order_statement (sale_order_id, balance, charges, comission, shipping_charge, others) VALUES (@p0, 240, 10, 30, 20, 0)", id)
        Return id
    End Function

    Private Shared Function SearchLog(text As String) As BitacoraVentasBalance
        Dim main As MDIParent1 = FenroVan.My.MyProject.Forms.MDIParent1
        ' Opens the log through its menu item, then searches the given text with Button3.
        main.BitacoraVentasBalanceToolStripMenuItem.PerformClick()
        Pump()
        Dim f As BitacoraVentasBalance = FenroVan.My.MyProject.Forms.BitacoraVentasBalance
        f.SearchTxt.Text = text
        f.Button3.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub SalesLogFindsTheOrderWithTotalsAndColours()
        Dim c = NewCatalog(2)
        NewLoggedOrder(c, Login(c.Tag))
        TestSupport.Reset()
        Dim f = SearchLog(c.Ref)
        Dim g = f.DataGridView1
        ' Only the two lines of the logged order are listed.
        Assert.Equal("Resultado: 2 registros", f.GroupBox2.Text)
        Assert.Equal("600.00", f.TXTTotalAmount.Text)       ' the order total, once per line
        Assert.Equal({"Bocina " & c.Tag, "Cable " & c.Tag}, {g.Rows(0).Cells("product_name").Value, g.Rows(1).Cells("product_name").Value})
        Assert.Equal("240.00|30.00", g.Rows(0).Cells("balance").Value & "|" & g.Rows(0).Cells("comission_1").Value)
        Assert.Equal("vendedor " & c.Tag, g.Rows(0).Cells("user_name").Value)
        ' Reading FormattedValue raises CellFormatting, where the grid sets cell colours, so the
        ' colour is read after formatting has run.
        Dim unused = g.Rows(0).Cells("sale_order_id").FormattedValue
        Assert.Equal(Drawing.Color.IndianRed, g.Rows(0).Cells("sale_order_id").Style.BackColor)
        unused = g.Rows(0).Cells("product_name").FormattedValue
        Assert.Equal(Drawing.Color.Beige, g.Rows(0).Cells("product_name").Style.BackColor)

        ' The select-all and unselect-all links are raised with their first link, and every chk
        ' cell must follow.
        Raise(f.LinkSelectAll, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LinkSelectAll.Links(0)))
        Assert.True(g.Rows.Cast(Of DataGridViewRow).All(Function(r) CBool(r.Cells("chk").Value)))
        Raise(f.LinkUnselectAll, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LinkUnselectAll.Links(0)))
        Assert.True(g.Rows.Cast(Of DataGridViewRow).All(Function(r) Not CBool(r.Cells("chk").Value)))
        f.Close()
    End Sub

    <Fact>
    Public Sub SalesLogExportsTheTickedRows()
        Dim c = NewCatalog(2)
        Dim id = NewLoggedOrder(c, Login(c.Tag))
        TestSupport.Reset()
        Dim f = SearchLog(c.Ref)
        ' Only the second row, the Cable line, is ticked, so only it is exported.
        f.DataGridView1.Rows(1).Cells("chk").Value = True
        ' The start time, less a second of slack, separates this export from files left by earlier
        ' runs.
        Dim before = Now
        Try
            f.Button5.PerformClick()
        Catch ex As ComponentModel.Win32Exception
            ' Opening the folder afterwards needs a desktop file manager, which Mono here cannot start.
        End Try
        Assert.Contains("Se exporto correctamente", TestSupport.Messages)
        ' The file's own name starts with the Windows-style path, so where backslash is not a
        ' directory separator the file appears in the working directory under that name; the
        ' newest match is taken.
        Dim file = Directory.GetFiles(".").Where(Function(p) Path.GetFileName(p).StartsWith("C:\MerchantExportCBT\bitacora_ventas_balance_")).
                   Where(Function(p) IO.File.GetLastWriteTime(p) >= before.AddSeconds(-1)).OrderByDescending(Function(p) IO.File.GetLastWriteTime(p)).First()
        Dim lines = IO.File.ReadAllLines(file)
        ' A header line plus the single ticked row.
        Assert.Equal(2, lines.Length)
        Dim header = lines(0).Split(";"c)
        Dim row = lines(1).Split(";"c)
        Assert.Equal(header.Length, row.Length)
        ' Columns follow the grid's order with chk first, so sale_order_id is third, the column
        ' index 2 that the double-click test raises.
        Assert.Equal({"chk", "count_items", "sale_order_id"}, header.Take(3).ToArray())
        Assert.Equal({"True", "2", CStr(id)}, row.Take(3).ToArray())
        Assert.Equal("Cable " & c.Tag, row(Array.IndexOf(header, "product_name")))
        ' The order has no tracking number, and it is exported as "NA".
        Assert.Equal("NA", row(Array.IndexOf(header, "tracking_number")))
        f.Close()
    End Sub

    <Fact>
    Public Sub DoubleClickOpensTheDetailAndChangesThePayment()
        Dim c = NewCatalog(2)
        Dim id = NewLoggedOrder(c, Login(c.Tag))
        TestSupport.Reset()
        Dim f = SearchLog(c.Ref)
        Dim seen As New Dictionary(Of String, String)
        Dim kit As DataTable = Nothing, cart As DataTable = Nothing
        ' stage 0 waits for the detail form, 1 for the payment dialog and 2 for that dialog to
        ' close; ticks counts polls for the time limit.
        Dim stage = 0, ticks = 0
        Dim driver As New Timer With {.Interval = 100}
        ' One step a tick; the buttons that open a dialog are clicked through the message queue so
        ' that the timer keeps ticking inside the dialog's own loop.
        AddHandler driver.Tick,
            Sub()
                Dim d = Application.OpenForms.OfType(Of SaleOrderDetailForm)().FirstOrDefault()
                Dim pay = Application.OpenForms.OfType(Of SaleOrderDetailChangePayForm)().FirstOrDefault()
                ticks += 1
                ' At 100 ms a tick, 100 ticks is about ten seconds; the stage jumps to 2 and the
                ' payment dialog is disposed, so a later tick can close the detail and the test
                ' reaches its asserts.
                If ticks > 100 Then stage = 2 : pay?.Dispose()   ' a step that never came: end the dialogs
                If stage = 0 AndAlso d IsNot Nothing AndAlso d.Visible Then
                    For Each name In {"SaleOrderIdTxt", "ProductNameTxt", "QuantityTxt", "PaymentNameTxt", "ReferenceOrderTxt", "ChannelTxt", "SaleOrderStatusNameTxt", "ShippingIdNumberTxt", "isKitLBL", "isCartLBL"}
                        ' Controls are read by name through reflection over properties, public or
                        ' not, since designer controls are reached as properties of the form.
                        seen(name) = CType(d.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(d), Control).Text
                    Next
                    seen("tabs") = String.Join(",", d.MainTab.TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
                    ' The kit and cart data sources are kept so their rows can be checked after
                    ' the detail closes.
                    kit = d.KitGridView.DataSource
                    cart = d.CartGridView.DataSource
                    stage = 1
                    d.BeginInvoke(New Action(Sub() d.ChangePayBtn.PerformClick()))
                ElseIf stage = 1 AndAlso pay IsNot Nothing AndAlso pay.Visible Then
                    ' Payment 2 is expected back as "Transferencia" in the detail and as
                    ' payment_id 2 in the header.
                    Pick(pay.NewPaymentForm, 2)
                    ' The stage moves to 2 before the click, so once the dialog is gone the next
                    ' tick reads the new payment name.
                    stage = 2
                    pay.Button1.PerformClick()
                ElseIf stage = 2 AndAlso pay Is Nothing AndAlso d IsNot Nothing Then
                    seen("after") = d.PaymentNameTxt.Text
                    driver.Stop()
                    d.Close()
                End If
            End Sub
        driver.Start()
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("sale_order_id")
        Raise(f.DataGridView1, "OnCellDoubleClick", New DataGridViewCellEventArgs(2, 0))
        driver.Dispose()

        Assert.Equal(CStr(id), seen("SaleOrderIdTxt"))
        Assert.Equal({"Bocina " & c.Tag, "1", "Ana Ruiz", c.Ref, "Canal " & c.Tag, "Nuevo", "C" & c.Tag, "1", "1"},
                     {seen("ProductNameTxt"), seen("QuantityTxt"), seen("PaymentNameTxt"), seen("ReferenceOrderTxt"), seen("ChannelTxt"), seen("SaleOrderStatusNameTxt"), seen("ShippingIdNumberTxt"), seen("isKitLBL"), seen("isCartLBL")})
        Assert.Equal("TabPage1,TabPage2,TabPage3", seen("tabs"))
        Assert.Equal(1, kit.Rows.Count)
        ' The kit grid lists Product2 with quantity 2, the piece count inserted in product_kit.
        Assert.Equal({"Cable " & c.Tag, "2"}, {CStr(kit.Rows(0)("Producto")), CStr(kit.Rows(0)("Cantidad"))})
        Assert.Equal(3, cart.Rows.Count)                      ' both lines of this order and the other order's line
        Assert.Equal("Transferencia", seen("after"))
        Assert.Equal(2L, CLng(Scalar("SELECT payment_id FROM sale_order_header WHERE sale_order_id = @p0", id)))

        ' The dialog is gone once closed; the next one opens fresh.
        Assert.True(Application.OpenForms.OfType(Of SaleOrderDetailForm)().Count = 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub DetailOpensTheShipmentScreenForItsOrder()
        Dim c = NewCatalog(2)
        Dim id = NewLoggedOrder(c, Login(c.Tag))
        ' Tops up the active type-1 warehouses to three: with one already present the loop runs
        ' for i = 1 and 2, and with three or more it does not run.
        For i = 1 To 3 - CInt(Scalar("SELECT COUNT(*) FROM warehouse WHERE warehouse_type_id = 1 AND active = 1"))
            ' @p0 fills both the name and the reference.
            Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, @p0, 1, 1)", "Almacen " & c.Tag & i)
        Next
        Dim d As SaleOrderDetailForm = FenroVan.My.MyProject.Forms.SaleOrderDetailForm
        ' The order and product ids are set on the default instance before ShowDialog, and the
        ' shipment screen is expected to show them.
        d.SaleOrderIdTxt.Text = id
        d.ProductIdTXT.Text = c.Product1
        Dim shown As String = Nothing
        Dim stage = 0, ticks = 0
        Dim driver As New Timer With {.Interval = 100}
        AddHandler driver.Tick,
            Sub()
                Dim s = Application.OpenForms.OfType(Of ShippmentList)().FirstOrDefault()
                Dim open = s IsNot Nothing AndAlso s.Visible
                ticks += 1
                ' The same ten-second limit as above: the shipment screen is closed, and the next
                ' tick closes the detail.
                If ticks > 100 Then stage = 2 : s?.Close()
                If stage = 0 AndAlso d.Visible Then
                    stage = 1
                    ' The click is posted to the detail's queue so this tick ends and the timer
                    ' keeps running while the shipment screen is open.
                    d.BeginInvoke(New Action(Sub() d.ShippmentBtn.PerformClick()))
                ElseIf stage = 1 AndAlso open Then
                    ' The shipment screen's title and its order and product labels are captured
                    ' before it is closed.
                    shown = s.Text & "|" & s.SaleOrderIdLbl.Text & "|" & s.ProductIdLbl.Text
                    stage = 2
                    s.Close()
                ElseIf stage = 2 AndAlso Not open Then
                    driver.Stop()
                    d.Close()
                End If
            End Sub
        driver.Start()
        ' ShowDialog blocks the test, and the timer drives every step until the detail is closed.
        d.ShowDialog()
        driver.Dispose()
        Assert.Equal("Creacion de Envios|" & id & "|" & c.Product1, shown)
    End Sub
End Class
