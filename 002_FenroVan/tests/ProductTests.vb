Imports System.Configuration
Imports System.Net
Imports FenroVan

''' <summary>Catalogo > Nuevo Producto: create/update with the Pegaso sync, load, kits,
''' publications, prices, marketplace listings and ModelProduct's own functions.</summary>
Public Class ProductTests
    Implements IDisposable

    ''' <summary>
    ''' The project's default-instance form collection. Forms.MDIParent1 is the same instance that
    ''' the menu items work on.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    Private ReadOnly Main As MDIParent1
    Private ReadOnly UserId As Integer
    Private ReadOnly SupplierId As Integer
    Private ReadOnly TypeId As Integer

    Public Sub New()
        ' Reset runs before the user, supplier and type are created, so each test starts from its
        ' own fixture.
        TestSupport.Reset()
        Dim email = Unique("u") & "@example.com"
        ' The product_edit, warehouse_manualadjust and menu_product flags are set to 1 for the new
        ' user. The password is stored as MD5 of "x", which is the plain text _login receives
        ' next.
        UserId = Exec("INSERT INTO user (email, pass, user_name, user_fullname, product_edit, warehouse_manualadjust, menu_product) VALUES (@p0, MD5('x'), @p1, 'Usuario Prueba', 1, 1, 1)", email, Unique("user"))
        ' Logs in before the main window opens. The product tests later expect UserId in user_id
        ' columns.
        ModelUser._login(email, "x")
        ' A fresh supplier and product type give Fill ids that no other test shares.
        SupplierId = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", Unique("Proveedor "))
        TypeId = Exec("INSERT INTO product_type (product_type_name) VALUES (@p0)", Unique("Tipo "))
        Main = Forms.MDIParent1
        Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the open forms first, because disposing a form removes it from
        ' Application.OpenForms while the loop is running.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Private Shared Function Unique(prefix As String) As String
        ' The "N" format gives 32 hex digits without hyphens, and the first eight are kept. For
        ' example, "sku-" becomes "sku-3f2a9c1b".
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Function NewProduct(sku As String, Optional name As String = "Taza de ceramica") As Integer
        ' Category 43211507 is the same eight-digit default that Fill uses. The price of 150 is
        ' what the update test expects to read back as "150.00".
        Return Exec("INSERT INTO product (supplier_id, category_id, product_type_id, product_name, seller_sku, cost_tax_inc, default_price, active, date_add, user_id) VALUES (@p0, 43211507, @p1, @p2, @p3, 80, 150, 1, NOW(), @p4)", SupplierId, TypeId, name, sku, UserId)
    End Function

    'Catalogo > Nuevo Producto, as the menu opens it.
    Private Function OpenProductForm() As ProductFormfrm
        Main.NuevoProductoToolStripMenuItem.PerformClick()
        Pump()
        ' Last() picks the newest product form, since every menu click can add another MDI child.
        Return Main.MdiChildren.OfType(Of ProductFormfrm).Last()
    End Function

    'Opens the form from the menu and loads an existing product with Go.
    Private Function OpenProduct(id As Integer) As ProductFormfrm
        Dim f = OpenProductForm()
        f.TXTProductID.Text = id.ToString()
        ' Button4 is the Go button, which loads the product whose id was typed in.
        f.Button4.PerformClick()
        Pump()
        Return f
    End Function

    Private Sub Fill(f As ProductFormfrm, name As String, sku As String, price As String, cost As String, Optional category As String = "43211507")
        f.TXTProductName.Text = name
        f.TXTSellerSku.Text = sku
        ' Both combos are set by value to this fixture's own supplier and type ids.
        f.CBSupplierID.SelectedValue = SupplierId
        f.CBProductTypeID.SelectedValue = TypeId
        ' The category is typed as text. The rejection test passes nine digits in place of the
        ' default eight.
        f.CategoryTxt.Text = category
        f.TXTPrice.Text = price
        f.TXTCostTaxInc.Text = cost
    End Sub

    'What the Pegaso stand-in holds (JSON).
    Private Shared Function Pegaso() As String
        Using c As New WebClient()
            Return c.DownloadString(ConfigurationManager.AppSettings("SERVERParametros_url") & "/productos")
        End Using
    End Function

    'Runs action on the first shown form of type T while a dialog (ShowDialog) holds the test thread.
    Private Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' A WinForms Timer ticks on the UI thread, so it keeps firing inside the modal loop of
        ' ShowDialog, checking every 50 ms.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The Visible filter skips a dialog that has been created but
                                   ' not yet shown.
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   ' The timer is disposed before the action runs, so the action
                                   ' runs once even if it pumps messages or opens another form.
                                   timer.Dispose()
                                   action(f)
                               End Sub
        timer.Start()
    End Sub

    Private Shared Sub Raise(target As Object, handler As String, e As EventArgs)
        ' Calls a private instance handler by name with the form as sender. If the name is wrong,
        ' GetMethod returns Nothing and Invoke throws.
        target.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {target, e})
    End Sub

    <Fact>
    Public Sub CreatesProductSendsItToPegasoAndStoresFirstPrice()
        Dim sku = Unique("sku-")
        Dim f = OpenProductForm()
        ' On a new form, EsNuevo is true and the price button stays disabled until a product
        ' exists.
        Assert.True(f.EsNuevo)
        Assert.False(f.cmdAgregarPrecio.Enabled)
        Fill(f, "Taza de ceramica azul", sku, "199.90", "80.50")
        f.BtnUpdProductInfo.PerformClick()
        Pump()

        Dim p = Table("SELECT * FROM product WHERE seller_sku = @p0", sku)
        Assert.Equal(1, p.Rows.Count)
        Dim id As Integer = p.Rows(0)("product_id")
        Assert.Equal("Taza de ceramica azul", p.Rows(0)("product_name"))
        Assert.Equal(43211507, p.Rows(0)("category_id"))
        Assert.Equal(SupplierId, p.Rows(0)("supplier_id"))
        Assert.Equal(80.5D, CDec(p.Rows(0)("cost_tax_inc")))
        Assert.Equal(UserId, p.Rows(0)("user_id"))
        ' The price typed on creation becomes the product's first product_pricing row, stored in
        ' its cost column.
        Assert.Equal(199.9D, CDec(Scalar("SELECT cost FROM product_pricing WHERE product_id = @p0", id)))
        Assert.Contains("Producto creado correctamente. SKU: " & id, Messages)
        ' The payload is matched as one substring, so the field order idProducto, descripcion,
        ' claveProdServ matters. The category travels as claveProdServ.
        Assert.Contains("""idProducto"":" & id & ",""descripcion"":""Taza de ceramica azul"",""claveProdServ"":43211507", Pegaso())
        ' After a successful create, the form disposes itself.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub PegasoRejectionShowsItsStatusAndKeepsTheProduct()
        Dim sku = Unique("sku-")
        Dim f = OpenProductForm()
        ' A nine-digit category is refused by the service. The product and its first price are
        ' still written, and the service keeps nothing for this sku.
        Fill(f, "Vaso de vidrio", sku, "50", "20", "123456789")
        f.BtnUpdProductInfo.PerformClick()
        Pump()

        Dim id = Scalar("SELECT product_id FROM product WHERE seller_sku = @p0", sku)
        Assert.NotNull(id)
        Assert.Contains(Messages, Function(m) m.StartsWith("Hubo error al enviar el producto a Pegaso. ERROR: la clave de producto/servicio 123456789 no es de 8 digitos"))
        Assert.Equal(50D, CDec(Scalar("SELECT cost FROM product_pricing WHERE product_id = @p0", id)))
        Assert.DoesNotContain("""sku"":""" & sku & """", Pegaso())
    End Sub

    <Theory>
    <InlineData("Taza de ceramica", "0", "80", "El valor del precio de venta no es valido.")>
    <InlineData("Taza de ceramica", "100", "0", "El valor del costo con IVA no es valido.")>
    <InlineData("Taza", "100", "80", "Este campo es obligarorio y debe ser mayor a 5 caracteres.")>
    Public Sub InvalidValuesAreRefusedAndNothingIsWritten(name As String, price As String, cost As String, message As String)
        Dim sku = Unique("sku-")
        Dim f = OpenProductForm()
        Fill(f, name, sku, price, cost)
        f.BtnUpdProductInfo.PerformClick()
        Pump()
        ' Comparing with a one-item list means the input must produce that single message and no
        ' other. For example, "Taza" has four characters, so it fails the name length check.
        Assert.Equal(New List(Of String) From {message}, Messages)
        ' COUNT(*) comes back boxed as a Long, so the expected value must be 0L. A boxed Integer 0
        ' would not be equal to it.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM product WHERE seller_sku = @p0", sku))
        Assert.DoesNotContain("""sku"":""" & sku & """", Pegaso())
    End Sub

    <Fact>
    Public Sub DuplicateSellerSkuIsRefused()
        Dim sku = Unique("sku-")
        NewProduct(sku)
        Dim f = OpenProductForm()
        Fill(f, "Otra taza distinta", sku, "100", "80")
        f.BtnUpdProductInfo.PerformClick()
        Pump()
        Assert.Equal(New List(Of String) From {"El Seller SKU ya existe."}, Messages)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM product WHERE seller_sku = @p0", sku))
        ' The form stays open after a refusal, whereas it disposes itself after a create or
        ' update.
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub GoLoadsTheProductItsKitAndItsStock()
        Dim sku = Unique("sku-")
        Dim id = NewProduct(sku, "Juego de tazas")
        Dim part = NewProduct(Unique("sku-"), "Taza suelta")
        Exec("UPDATE product SET is_kit = 1, weight = 1.5 WHERE product_id = @p0", id)
        ' Makes the product a kit with one component of quantity 4, kept in product_kit.
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity, date_created, user_id) VALUES (@p0, @p1, 4, NOW(), @p2)", id, part, UserId)
        Dim wh = Exec("INSERT INTO warehouse (warehouse_name, reference, active, warehouse_type_id) VALUES (@p0, 'R1', 1, 1)", Unique("WH"))
        Dim loc1 = Exec("INSERT INTO location (warehouse_id, location_name) VALUES (@p0, 'A-01')", wh)
        Dim loc2 = Exec("INSERT INTO location (warehouse_id, location_name) VALUES (@p0, 'A-02')", wh)
        ' One insert writes two rows, reusing @p0. The second location holds 0 units, which is the
        ' empty location the filter hides.
        Exec("INSERT INTO product_location (product_id, location_id, quantity, date_creation) VALUES (@p0, @p1, 7, NOW()), (@p0, @p2, 0, NOW())", id, loc1, loc2)

        Dim f = OpenProduct(id)
        Assert.False(f.EsNuevo)
        Assert.True(f.cmdAgregarPrecio.Enabled)
        Assert.Equal("Juego de tazas", f.TXTProductName.Text)
        Assert.Equal(sku, f.TXTSellerSku.Text)
        ' The available quantity shows 7, and the location holding 0 adds nothing to it.
        Assert.Equal("7", f.QtyAvailableTXT.Text)
        Assert.True(f.KitCHKB.Checked)
        ' The kit grid cells hold strings, so the ids and quantities are compared as text.
        Assert.Equal(part.ToString(), f.DataGridView3.Rows(0).Cells("kit_product_id").Value)
        Assert.Equal("4", f.DataGridView3.Rows(0).Cells("kit_quantity").Value)

        ' With the filter off, both locations are listed. With it on, only A-01 with its 7 units
        ' remains.
        f.ChkView1.Checked = False 'Ocultar Ubicaciones Vacias
        Pump()
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        f.ChkView1.Checked = True
        Pump()
        Assert.Equal("A-01", f.DataGridView1.Rows(0).Cells("location_name").Value)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub UpdatesTheProductAndSendsItToPegaso()
        Dim sku = Unique("sku-")
        Dim id = NewProduct(sku)
        Dim f = OpenProduct(id)
        ' The stored default price of 150 is shown with two decimals.
        Assert.Equal("150.00", f.TXTPrice.Text)
        f.TXTProductName.Text = "Taza de ceramica roja"
        f.WeightTXT.Text = "0.75"
        f.BtnUpdProductInfo.PerformClick()
        Pump()

        Assert.Contains("El producto se actualizo correctamente.", Messages)
        Dim p = Table("SELECT * FROM product WHERE product_id = @p0", id).Rows(0)
        Assert.Equal("Taza de ceramica roja", p("product_name"))
        Assert.Equal(0.75D, CDec(p("weight")))
        Assert.Equal(sku, p("seller_sku"))
        Assert.Contains("""idProducto"":" & id & ",""descripcion"":""Taza de ceramica roja""", Pegaso())
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub AddsSavesAndDeletesKitComponents()
        Dim id = NewProduct(Unique("sku-"), "Paquete escolar")
        Dim partSku = Unique("sku-")
        Dim part = NewProduct(partSku, "Cuaderno rayado")
        'a supplier listed after the first one, so choosing it changes the selection
        Dim other As Integer = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", Unique("zzz Papelera "))
        ' Moves the component to the other supplier, so it is only offered once that supplier is
        ' chosen.
        Exec("UPDATE product SET supplier_id = @p0 WHERE product_id = @p1", other, part)
        Dim f = OpenProduct(id)
        f.TabControl1.SelectedTab = f.TabPage6 'Kits
        f.KitSupplierCB.SelectedValue = other
        ' Autocomplete entries take the form "sku *id -> name", and the Enter handler below reads
        ' that text back.
        Assert.Contains(partSku & " *" & part & " -> Cuaderno rayado", f.TxtSearchSellerSku.AutoCompleteCustomSource.Cast(Of String))

        f.TxtSearchSellerSku.Text = partSku & " *" & part & " -> Cuaderno rayado"
        ' The Enter key handler has no public trigger, so it is raised directly. It adds the
        ' chosen component as a row in DataGridView3.
        Raise(f, "TxtSearchSellerSku_KeyDown", New KeyEventArgs(Keys.Enter))
        f.DataGridView3.Rows(0).Cells("kit_quantity").Value = "3"
        f.Button5.PerformClick()
        Pump()
        Assert.Contains("Se guardo correctamente la información", Messages)
        ' Saving writes the quantity to product_kit and sets is_kit on the parent product.
        Assert.Equal(3, Scalar("SELECT quantity FROM product_kit WHERE product_id = @p0 AND kit_product_id = @p1", id, part))
        Assert.Equal(1, CInt(Scalar("SELECT is_kit FROM product WHERE product_id = @p0", id)))
        'a second save updates the saved component instead of taking it for a duplicate
        f.DataGridView3.Rows(0).Cells("kit_quantity").Value = "4"
        ' Messages is cleared so the next assertion needs a new success message from the second
        ' save.
        Messages.Clear()
        f.Button5.PerformClick()
        Pump()
        Assert.Contains("Se guardo correctamente la información", Messages)
        Assert.Equal(4, Scalar("SELECT quantity FROM product_kit WHERE product_id = @p0 AND kit_product_id = @p1", id, part))

        ' Deleting the grid row through its handler also removes the product_kit row.
        Raise(f, "DataGridView3_UserDeletingRow", New DataGridViewRowCancelEventArgs(f.DataGridView3.Rows(0)))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM product_kit WHERE product_id = @p0", id))
    End Sub

    <Fact>
    Public Sub AddsAPublicationThatTheOpenFormShowsAndDeletesIt()
        Dim channel = Exec("INSERT INTO channel (channel_name) VALUES (@p0)", Unique("Canal "))
        Dim id = NewProduct(Unique("sku-"))
        Dim f = OpenProduct(id)
        ' The handler must be armed before the click, because Button3 opens the dialog modally and
        ' does not return until it closes.
        WhenShown(Of ProductPublicationFormfrm)(Sub(d)
                                                    d.CBChannel_id.SelectedValue = CInt(channel)
                                                    d.Reference1Txt.Text = "MLM123456"
                                                    d.Reference2Txt.Text = "azul"
                                                    d.Button1.PerformClick()
                                                End Sub)
        f.TabControl1.SelectedTab = f.TabPage5 'Publicaciones
        f.Button3.PerformClick()
        Pump()

        Dim pub = Table("SELECT * FROM product_to_publication WHERE product_id = @p0", id)
        Assert.Equal(1, pub.Rows.Count)
        Assert.Equal("MLM123456", pub.Rows(0)("reference1"))
        ' Exec's id is compared as a Long, so the column is converted with CLng.
        Assert.Equal(channel, CLng(pub.Rows(0)("channel_id")))
        Assert.Equal(UserId, pub.Rows(0)("user_id"))
        Assert.Contains("Se agrego publicacion correctamente", Messages)
        Assert.True(f.Enabled) 'the dialog disposed itself and gave the window back
        ' The group box caption carries the count of publications the form shows.
        Assert.Equal("Publicaciones: 1", f.GroupBox5.Text)
        Assert.Equal("MLM123456", f.DataGridView2.Rows(0).Cells("reference1").Value)

        Raise(f, "DataGridView2_UserDeletingRow", New DataGridViewRowCancelEventArgs(f.DataGridView2.Rows(0)))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM product_to_publication WHERE product_id = @p0", id))
    End Sub

    <Fact>
    Public Sub PublicationNeedsAReference()
        Exec("INSERT INTO channel (channel_name) VALUES (@p0)", Unique("Canal "))
        Dim id = NewProduct(Unique("sku-"))
        Dim f = OpenProduct(id)
        ' "ab" is too short to count as a reference. Close is needed afterwards so that ShowDialog
        ' returns to the test.
        WhenShown(Of ProductPublicationFormfrm)(Sub(d)
                                                    d.Reference1Txt.Text = "ab"
                                                    d.Button1.PerformClick()
                                                    d.Close()
                                                End Sub)
        f.TabControl1.SelectedTab = f.TabPage5
        f.Button3.PerformClick()
        Pump()
        Assert.Contains("Debe ingresar la referencia para esta publicacion", Messages)
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM product_to_publication WHERE product_id = @p0", id))
    End Sub

    <Fact>
    Public Sub AddsAPriceShownInTheHistoryAndTheOpenForm()
        Dim id = NewProduct(Unique("sku-"))
        ' An older price dated one day back gives the history a second row, which should come
        ' after the new one.
        Exec("INSERT INTO product_pricing (product_id, cost, date_created, user_id) VALUES (@p0, 70, NOW() - INTERVAL 1 DAY, @p1)", id, UserId)
        Dim f = OpenProduct(id)
        Dim history As New List(Of String)
        WhenShown(Of ProductPricing)(Sub(d)
                                         d.RealCostTxt.Text = "85.25"
                                         d.Button1.PerformClick()
                                         ' The history is read inside the dialog, before Close,
                                         ' while its grid still holds the rows.
                                         history.AddRange(d.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("cost").Value) & " " & CStr(r.Cells("user_fullname").Value)))
                                         d.Close()
                                     End Sub)
        f.cmdAgregarPrecio.PerformClick()
        Pump()

        ' Newest first, both with two decimals and the fullname of the user created in the
        ' constructor.
        Assert.Equal({"85.25 Usuario Prueba", "70.00 Usuario Prueba"}, history)
        Assert.Equal(85.25D, CDec(Scalar("SELECT cost FROM product_pricing WHERE product_id = @p0 ORDER BY id DESC LIMIT 1", id)))
        ' The new price is copied back into the open form's cost box.
        Assert.Equal("85.25", f.TXTCostTaxInc.Text)
    End Sub

    <Fact>
    Public Sub ShowsTheSkusMarketplaceListingsAndTheApiResponseList()
        Dim sku = Unique("sku-")
        Dim id = NewProduct(sku, "Lampara de escritorio")
        Exec("INSERT INTO m_meliitems (seller_custom_field, item_id, title, price, status) VALUES (@p0, 'MLM9001', 'Lampara LED', 299, 'paused')", sku)
        Exec("INSERT INTO m_linioitems (Seller_Sku, Name, Price, Status) VALUES (@p0, 'Lampara Linio', 310, 'active')", sku)
        Exec("INSERT INTO m_amazonitem (SKU_del_vendedor, `listing-id`, Titulo_del_producto, Precio) VALUES (@p0, 'L-1', 'Lampara AZ', 305), (@p0, 'L-2', 'Lampara AZ 2', 306)", sku)
        ' A listing for a different seller sku, which must not appear; MLGridView is expected to
        ' hold one row.
        Exec("INSERT INTO m_meliitems (seller_custom_field, item_id, title) VALUES ('otro', 'MLM9002', 'Otra')")
        Dim f = OpenProduct(id)
        f.TabControl1.SelectedTab = f.TabPage5
        f.Button6.PerformClick()
        Pump()

        Dim l = Main.MdiChildren.OfType(Of ProductListPublications).Single()
        Assert.Equal("Lampara de escritorio", l.TXTProductName.Text)
        Assert.Equal(sku, l.TXTSellerSku.Text)
        Assert.Equal(1, l.MLGridView.Rows.Count)
        Assert.Equal("MLM9001", l.MLGridView.Rows(0).Cells("item_id").Value)
        Assert.Equal("Lampara Linio", l.DataGridView2.Rows(0).Cells("Name").Value)
        Assert.Equal(2, l.DataGridView3.Rows.Count)
        ' The caption of GroupBox9 shows a result count of 0.
        Assert.Equal("Resultado: 0", l.GroupBox9.Text)
        Assert.Empty(Messages)

        l.Button2.PerformClick()
        Pump()
        ' Button2 opens the default instance of the response list as an MDI child of the main
        ' window.
        Assert.Same(Main, Forms.ProductApiResponseList.MdiParent)
        Assert.True(Forms.ProductApiResponseList.Visible)
    End Sub

    <Fact>
    Public Sub FindsAProductBySkuAndTellsWhetherItExists()
        Dim sku = Unique("sku-")
        Dim id = NewProduct(sku)
        Assert.Equal(id, ModelProduct._ProductSearchBySellerSku(sku))
        ' An unknown sku gives 0, not an error or Nothing.
        Assert.Equal(0, ModelProduct._ProductSearchBySellerSku(Unique("none-")))
        Assert.True(ModelProduct._ProductExtist(id))
        ' An id 100000 above a just-created product is taken as one that does not exist.
        Assert.False(ModelProduct._ProductExtist(id + 100000))
    End Sub

    <Fact>
    Public Sub UpdatesCostAndNameAndDimensions()
        Dim id = NewProduct(Unique("sku-"))
        ' The update reports its result as the string "UPDATED".
        Assert.Equal("UPDATED", ModelProduct._PrductSimpleUpdate(id, 99.5D, "Taza nueva"))
        ' Arguments are weight, height, length, width, then the product id, as the assertions
        ' below read them back.
        ModelProduct._updProductDimension(2.5D, 10, 20, 30, id)
        Dim p = Table("SELECT * FROM product WHERE product_id = @p0", id).Rows(0)
        Assert.Equal(99.5D, CDec(p("cost_tax_inc")))
        Assert.Equal("Taza nueva", p("product_name"))
        Assert.Equal(2.5D, CDec(p("weight")))
        Assert.Equal(10D, CDec(p("height")))
        Assert.Equal(20D, CDec(p("length")))
        Assert.Equal(30D, CDec(p("width")))
    End Sub

    <Fact>
    Public Sub LogsAChannelRequestAndResponse()
        Dim id = NewProduct(Unique("sku-"))
        ' 3 is the channel id logged with the request and the response, and the test reads it
        ' back.
        ModelProduct._ProductChangeLog(id, "{""price"":10}", "{""status"":""ok""}", 3, UserId)
        Dim r = Table("SELECT * FROM product_change_log WHERE product_id = @p0", id)
        Assert.Equal(1, r.Rows.Count)
        Assert.Equal("{""price"":10}", r.Rows(0)("request_str"))
        Assert.Equal("{""status"":""ok""}", r.Rows(0)("response_str"))
        Assert.Equal(3, r.Rows(0)("channel_id"))
        Assert.Equal(UserId, r.Rows(0)("user_id"))
    End Sub
End Class
