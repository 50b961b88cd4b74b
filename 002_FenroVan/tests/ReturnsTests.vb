Imports System.Reflection
Imports FenroVan

''' <summary>
''' Returns: the tracking number search (Almacen > Devoluciones > Busqueda), the return it opens or
''' creates in ReturnsForm, ReturnList, and the order detail opened from the search.
''' </summary>
Public Class ReturnsTests

    'The program's default instances (My.Forms) of the running thread, as its own code reaches them.
    Private Shared ReadOnly Property Forms As Global.FenroVan.My.MyProject.MyForms
        Get
            ' The tests reach forms through this default-instance collection, so a form one test
            ' disposes is recreated on its next access; that is why tests dispose ReturnsForm and
            ' the search form when they finish.
            Return Global.FenroVan.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Holds what a test needs from NewOrder: the sale order and product ids for database checks,
    ''' and the tracking number and reference that the search and the return tables are queried by.
    ''' </summary>
    Private Class Order
        Public SaleOrderId As Integer
        Public ProductId As Integer
        Public Tracking As String
        Public Reference As String
    End Class

    'A sale order line (user, supplier, product) with its shipping label, as label creation leaves it.
    Private Function NewOrder() As Order
        Dim o As New Order
        ' "7" followed by the last eleven digits of the clock ticks, zero-padded, is always 12
        ' characters; ticks ending in 00000000042 give "700000000042". Each run gets its own
        ' number, so a search finds only this test's order.
        o.Tracking = "7" & (DateTime.Now.Ticks Mod 100000000000L).ToString("D11")
        o.Reference = "REF-" & o.Tracking
        ' Exec's result is used as the new row's id; every name embeds the tracking number so
        ' repeated runs do not collide.
        Dim userId = Exec("INSERT INTO user (email, user_name) VALUES (@p0, @p1)", o.Tracking & "@example.com", "dev" & o.Tracking)
        ' ChangingOnlyTheStatusIsSavedAndTracked compares return_track.user_id with this label, so
        ' it must hold this test's user.
        Forms.MDIParent1.UserID_lbl.Text = userId
        Dim supplierId = Exec("INSERT INTO supplier (supplier_name) VALUES (@p0)", "Proveedor " & o.Tracking)
        o.ProductId = Exec("INSERT INTO product (supplier_id, product_name, seller_sku) VALUES (@p0, 'Taladro', @p1)", supplierId, "SKU-" & o.Tracking)
        o.SaleOrderId = Exec("INSERT INTO sale_order_header (customer_id, user_id, sale_order_status_id, date_add, reference_order_number, tracking_number, count_items) VALUES (27, @p0, 1, NOW(), @p1, @p2, 1)", userId, o.Reference, o.Tracking)
        ' This quantity of 2 is what the created return copies and what the order detail shows.
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, sale_order_status_id, date_add) VALUES (@p0, @p1, 2, 1, NOW())", o.SaleOrderId, o.ProductId)
        Exec("INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, user_id, date_created) VALUES (@p0, @p1, 'Fedex', @p2, NOW())", o.SaleOrderId, o.Tracking, userId)
        Return o
    End Function

    ''' <summary>
    ''' Searches as a user would: shows the shared search form, types the text and clicks Button1,
    ''' then calls Pump before returning so callers read the grid after it.
    ''' </summary>
    Private Function Search(text As String) As ReturnSearchbyTrackingNumber
        Dim f = Forms.ReturnSearchbyTrackingNumber
        f.Show()
        f.TrackingNumberTxt.Text = text
        f.Button1.PerformClick()
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' A grid has no public way to raise CellDoubleClick, so the protected raiser is invoked by
    ''' reflection; the current cell is set first so handlers reading the current cell or row see
    ''' the clicked one.
    ''' </summary>
    Private Shared Sub DoubleClick(grid As DataGridView, column As Integer, row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
        Pump()
    End Sub

    <Fact>
    Public Sub SearchFindsTheOrderByItsTrackingNumber()
        Dim o = NewOrder()
        Dim f = Search(o.Tracking)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        Assert.Equal(o.SaleOrderId, CInt(f.DataGridView1.Rows(0).Cells("sale_order_id").Value))
        ' A DBNull id_return means the order has no return yet, which is what makes a double click
        ' offer to create one.
        Assert.True(IsDBNull(f.DataGridView1.Rows(0).Cells("id_return").Value))
        ' Button2 clears both the grid and the text box.
        f.Button2.PerformClick()
        Assert.Equal(0, f.DataGridView1.Rows.Count)
        Assert.Equal("", f.TrackingNumberTxt.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ScannedCodeIsCutToTheTrackingNumberAndEnterSearches()
        Dim o = NewOrder()
        Dim f = Forms.ReturnSearchbyTrackingNumber
        f.Show()
        ' The 22-character prefix plus the 12-character tracking number make the 34-character scan
        ' described below.
        f.TrackingNumberTxt.Text = "9622001900000000000000" & o.Tracking
        ' Raising KeyPress with character 13 (carriage return) stands in for pressing Enter in the
        ' box.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TrackingNumberTxt, {New KeyPressEventArgs(Convert.ToChar(13))})
        Pump()
        ' Finding the order shows the scan was cut to its tracking number before the search ran.
        Assert.Equal(o.SaleOrderId, CInt(f.DataGridView1.Rows(0).Cells("sale_order_id").Value))
        'A 34-character scan is a Fedex code: the return created from it carries Fedex (carrier 1).
        TestSupport.Reset()
        ' A double click on column 7 creates or opens a return; column 0 opens the order detail
        ' instead.
        DoubleClick(f.DataGridView1, 7, 0)
        Assert.Equal(1, CInt(Scalar("SELECT carrier_id FROM `return` WHERE reference_order_number = @p0", o.Reference)))
        Forms.ReturnsForm.Dispose()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UnknownTrackingNumberShowsNoResults()
        ' Reset comes first so the message checked below can only come from this search.
        TestSupport.Reset()
        Dim f = Search("NOEXISTE-" & DateTime.Now.Ticks)
        Assert.Contains("Sin resultados en la busqueda", TestSupport.Messages)
        Assert.Equal(0, f.DataGridView1.Rows.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DoubleClickCreatesTheReturnAndOpensIt()
        Dim o = NewOrder()
        TestSupport.Reset()
        Dim f = Search(o.Tracking)
        DoubleClick(f.DataGridView1, 7, 0)
        Assert.Contains("¿Desea crear una devolucion de este pedido?", TestSupport.Messages)

        ' One double click writes to two sets of tables: `return` with return_track, and
        ' return_header with return_detail and return_tracking.
        Dim ret = Table("SELECT * FROM `return` WHERE reference_order_number = @p0", o.Reference)
        Assert.Equal(1, ret.Rows.Count)
        Dim id = CInt(ret.Rows(0)("id_return"))
        Assert.Equal(o.ProductId, CInt(ret.Rows(0)("product_id")))
        Assert.Equal(o.Tracking, ret.Rows(0)("tracking_number"))
        Assert.Equal(2, CInt(ret.Rows(0)("quantity")))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM return_track WHERE return_id = @p0", id)))
        Dim headerId = Scalar("SELECT id FROM return_header WHERE sale_order_id = @p0", o.SaleOrderId)
        Assert.NotNull(headerId)
        ' return_detail.id_return holds the return_header id, not the `return` id.
        Dim detail = Table("SELECT * FROM return_detail WHERE id_return = @p0", headerId)
        Assert.Equal(o.Tracking, detail.Rows(0)("trackingNumber_forward"))
        Assert.Equal("Otra", detail.Rows(0)("carrierName_return"))
        ' return_tracking starts at status 2 while the form shows the return as "Creada".
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM return_tracking WHERE id_return = @p0 AND status_id = 2", headerId)))

        Dim r = Forms.ReturnsForm
        Assert.True(r.Visible)
        Assert.Equal(CStr(id), r.ReturnIdTXT.Text)
        Assert.Equal(o.Reference, r.ReferenceOrderTxt.Text)
        Assert.Equal("Creada", r.StatusCB.Text)
        r.Dispose()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OrderWithAReturnOpensItInsteadOfASecondOne()
        Dim o = NewOrder()
        TestSupport.Reset()
        Dim f = Search(o.Tracking)
        DoubleClick(f.DataGridView1, 7, 0)
        ' Disposing the default ReturnsForm makes the second double click open a fresh instance,
        ' so the id checked later comes from that click.
        Forms.ReturnsForm.Dispose()
        Dim id = CInt(Scalar("SELECT id_return FROM `return` WHERE reference_order_number = @p0", o.Reference))

        TestSupport.Reset()
        ' Searching again on the same form refreshes the row, which now carries the return's id.
        f.Button1.PerformClick()
        Pump()
        Assert.Equal(id, CInt(f.DataGridView1.Rows(0).Cells("id_return").Value))
        DoubleClick(f.DataGridView1, 7, 0)
        ' No messages means no creation prompt, because an order that already has a return opens
        ' it directly.
        Assert.Empty(TestSupport.Messages)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM `return` WHERE reference_order_number = @p0", o.Reference)))
        Assert.Equal(CStr(id), Forms.ReturnsForm.ReturnIdTXT.Text)
        Forms.ReturnsForm.Dispose()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Creates the return through the search screen, disposes that screen and returns the
    ''' ReturnsForm left open; the caller must dispose it.
    ''' </summary>
    Private Function OpenNewReturn(o As Order) As ReturnsForm
        TestSupport.Reset()
        Dim f = Search(o.Tracking)
        DoubleClick(f.DataGridView1, 7, 0)
        f.Dispose()
        Return Forms.ReturnsForm
    End Function

    <Fact>
    Public Sub SavingTheReturnStoresItsChangesAndStatus()
        Dim o = NewOrder()
        Dim r = OpenNewReturn(o)
        Dim id = CInt(r.ReturnIdTXT.Text)
        ' 1 differs from the order's quantity of 2, so a stored 1 proves the box was saved.
        r.QuantityTxt.Text = "1"
        r.CommentsTxt.Text = "Caja danada"
        ' Status value 2 is what ReturnList names "Recibida".
        r.StatusCB.SelectedValue = 2
        TestSupport.Reset()
        r.Button1.PerformClick()
        Assert.Contains("Se guardo correctamente la información", TestSupport.Messages)

        Dim ret = Table("SELECT * FROM `return` WHERE id_return = @p0", id)
        Assert.Equal(1, CInt(ret.Rows(0)("quantity")))
        ' The stored comment is the typed text with a space in front of it.
        Assert.Equal(" Caja danada", ret.Rows(0)("comments"))
        Assert.Equal(2, CInt(ret.Rows(0)("current_status")))
        Assert.False(IsDBNull(ret.Rows(0)("date_received")))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM return_track WHERE return_id = @p0 AND status_id = 2", id)))
        r.Dispose()
    End Sub

    <Fact>
    Public Sub ChangingOnlyTheStatusIsSavedAndTracked()
        Dim o = NewOrder()
        Dim r = OpenNewReturn(o)
        Dim id = CInt(r.ReturnIdTXT.Text)
        ' 9 is typed but never stored: Button2 saves only the status, so the quantity stays at the
        ' order's 2.
        r.QuantityTxt.Text = "9"
        r.StatusCB.SelectedValue = 2
        TestSupport.Reset()
        r.Button2.PerformClick()

        Dim ret = Table("SELECT * FROM `return` WHERE id_return = @p0", id)
        Assert.Equal(2, CInt(ret.Rows(0)("current_status")))
        Assert.Equal(2, CInt(ret.Rows(0)("quantity")))
        Assert.Equal(CLng(Forms.MDIParent1.UserID_lbl.Text), CLng(Scalar("SELECT user_id FROM return_track WHERE return_id = @p0 AND status_id = 2", id)))
        r.Dispose()
    End Sub

    <Fact>
    Public Sub ReturnListShowsTheReturnAndOpensIt()
        Dim o = NewOrder()
        OpenNewReturn(o).Dispose()
        Dim id = CInt(Scalar("SELECT id_return FROM `return` WHERE reference_order_number = @p0", o.Reference))

        ' The list holds returns from every test, so rows are located by id rather than by
        ' position.
        Dim l = Forms.ReturnList
        l.Show()
        Pump()
        Dim row = l.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells("id_return").Value) = id)
        Assert.Equal(o.SaleOrderId, CInt(row.Cells("sale_order_id").Value))
        Assert.Equal("Creada", row.Cells("return_status_name").Value)

        ' When opened from the list, ReturnsForm gets SourceLBL "1".
        DoubleClick(l.DataGridView1, 0, row.Index)
        Dim r = Forms.ReturnsForm
        Assert.Equal(CStr(id), r.ReturnIdTXT.Text)
        Assert.Equal("1", r.SourceLBL.Text)
        r.StatusCB.SelectedValue = 2
        TestSupport.Reset()
        r.Button2.PerformClick()
        ' The row is looked up again after Button2 because the list is expected to show the new
        ' status name.
        row = l.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells("id_return").Value) = id)
        Assert.Equal("Recibida", row.Cells("return_status_name").Value)
        r.Dispose()
        l.Dispose()
    End Sub

    <Fact>
    Public Sub DoubleClickOnTheOrderOpensItsDetail()
        Dim o = NewOrder()
        Dim f = Search(o.Tracking)
        ' The detail form is read and closed from a timer, so the test works whether the double
        ' click returns at once or only once the form is closed.
        Dim seen As New Dictionary(Of String, String)
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    Dim d = Application.OpenForms.OfType(Of SaleOrderDetailForm).FirstOrDefault()
                                    If d Is Nothing OrElse Not d.Visible Then Exit Sub
                                    ' Stopping before closing keeps a later tick from reading the
                                    ' form again.
                                    closer.Stop()
                                    seen("SaleOrderIdTxt") = d.SaleOrderIdTxt.Text
                                    seen("TrackingNumberTxt") = d.TrackingNumberTxt.Text
                                    seen("ChannelTxt") = d.ChannelTxt.Text
                                    seen("QuantityTxt") = d.QuantityTxt.Text
                                    d.Close()
                                End Sub
        closer.Start()
        DoubleClick(f.DataGridView1, 0, 0)
        closer.Dispose()
        Assert.Equal(CStr(o.SaleOrderId), seen("SaleOrderIdTxt"))
        Assert.Equal(o.Tracking, seen("TrackingNumberTxt"))
        Assert.Equal("Mercadolibre", seen("ChannelTxt"))
        Assert.Equal("2", seen("QuantityTxt"))
        f.Dispose()
    End Sub
End Class
