Imports FenroVan
Imports System.IO
Imports System.IO.Compression
Imports System.Reflection

''' <summary>Inventory and stock moves: adjustments, mass update, bin transfer, kardex, stock by location, picking.</summary>
Public Class InventoryTests

    ''' <summary>
    ''' The program's My.Forms default instances. Each Forms.X is one shared instance until that
    ''' form is closed and disposed, and the next access then builds a new one, so tests that close
    ''' a form at the end leave a fresh one for the next test.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms


    ''' <summary>A user (logged in through the program's login), a supplier, a product and a warehouse with two locations.</summary>
    Friend Class Stock
        ''' <summary>
        ''' Loc1 and Loc2 are locations 'A-01' and 'B-02' of the same warehouse. UserId is the
        ''' account that NewStock logs in, which later stock moves and logs are checked against.
        ''' </summary>
        Public UserId, SupplierId, ProductId, WarehouseId, Loc1, Loc2 As Integer
        ''' <summary>
        ''' Sku is "SKU-" plus the run suffix. Warehouse is used as both the warehouse name and its
        ''' reference.
        ''' </summary>
        Public Sku, Warehouse As String
    End Class

    ''' <summary>
    ''' Builds a fresh set of rows whose names, SKU, email and barcodes all carry an 8-character
    ''' GUID suffix, so tests never collide on unique values. The value Exec returns is used as each
    ''' new row's id. changestock goes into warehouse_changestock; the refusal test passes 0, while
    ''' warehouse_manualadjust is always 1.
    ''' </summary>
    Friend Shared Function NewStock(Optional changestock As Integer = 1) As Stock
        Dim s As New Stock
        ' The "N" format gives 32 hex digits without dashes; only the first 8 are kept.
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim email = "inv" & n & "@example.com"
        ' @p0 fills both email and user_name. user_fullname starts with "Inventario", which the
        ' kardex test checks in its grid.
        s.UserId = CInt(Exec("INSERT INTO user (email, pass, user_name, user_fullname, warehouse_manualadjust, warehouse_changestock) VALUES (@p0, MD5('x'), @p0, 'Inventario " & n & "', 1, @p1)", email, changestock))
        ' Logging in must follow the insert. Stock moves and upload logs written later carry this
        ' user's id, as the asserts on user_id show.
        ModelUser._login(email, "x")
        s.SupplierId = CInt(Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", "Prov " & n))
        s.Sku = "SKU-" & n
        s.ProductId = CInt(Exec("INSERT INTO product (supplier_id, product_name, seller_sku, active, is_kit) VALUES (@p0, @p1, @p2, 1, 0)", s.SupplierId, "Producto " & n, s.Sku))
        s.Warehouse = "ALM-" & n
        s.WarehouseId = CInt(Exec("INSERT INTO warehouse (warehouse_name, reference, warehouse_type_id) VALUES (@p0, @p0, 1)", s.Warehouse))
        ' Barcodes get the run suffix, but location names repeat in every test. A spreadsheet row
        ' naming 'A-01' therefore only resolves correctly once a warehouse has been chosen.
        s.Loc1 = CInt(Exec("INSERT INTO location (warehouse_id, location_name, barcode) VALUES (@p0, 'A-01', @p1)", s.WarehouseId, "BC1" & n))
        s.Loc2 = CInt(Exec("INSERT INTO location (warehouse_id, location_name, barcode) VALUES (@p0, 'B-02', @p1)", s.WarehouseId, "BC2" & n))
        Return s
    End Function

    ''' <summary>
    ''' Returns Object rather than Integer so that "no product_location row" stays visible as
    ''' Nothing; the refused mass update asserts exactly that.
    ''' </summary>
    Friend Shared Function Qty(product_id As Integer, location_id As Integer) As Object
        Return Scalar("SELECT quantity FROM product_location WHERE product_id = @p0 AND location_id = @p1", product_id, location_id)
    End Function

    <Fact>
    Public Sub StockUpdateMovesBetweenLocationsAndAdjusts()
        Dim s = NewStock()
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 10)", s.ProductId, s.Loc1)
        ' The arguments are: product, quantity, a type value, source, comments, origin location,
        ' destination location, then six zero amounts. From 10 at Loc1, moving 4 leaves 6 there
        ' and puts 4 in Loc2.
        ModelWarehouse._ProductStockUpdate(s.ProductId, 4, 3, "9001", "77", s.Loc1, s.Loc2, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        Assert.Equal(6, CInt(Qty(s.ProductId, s.Loc1)))
        Assert.Equal(4, CInt(Qty(s.ProductId, s.Loc2)))
        Dim m = Table("SELECT * FROM stock_move WHERE product_id = @p0", s.ProductId)
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal("9001", m.Rows(0)("source"))
        Assert.Equal("77", m.Rows(0)("comments"))
        Assert.Equal(s.UserId, CInt(m.Rows(0)("user_id")))
        ' Same location on both sides: the stock there becomes the quantity.
        ModelWarehouse._ProductStockUpdate(s.ProductId, 25, 4, "b1", "Conteo", s.Loc2, s.Loc2, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        ' The quantity is set, not added. Loc2 held 4, so adding would have given 29; the assert
        ' expects 25.
        Assert.Equal(25, CInt(Qty(s.ProductId, s.Loc2)))
        ' One stock_move row is written per call: the earlier transfer plus this count.
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM stock_move WHERE product_id = @p0", s.ProductId)))
    End Sub

    <Fact>
    Public Sub GetLocationFindsLocationsWithEnoughStock()
        ' Loc1 holds 3 and Loc2 holds 8. With a required quantity of 5, only Loc2 qualifies. A
        ' requirement of 9 exceeds both, so the last call returns no rows.
        Dim s = NewStock()
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 3), (@p0, @p2, 8)", s.ProductId, s.Loc1, s.Loc2)
        Dim ds = ModelWarehouse._getLocation(s.WarehouseId, s.ProductId, 5)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Assert.Equal(s.Loc2, CInt(ds.Tables(0).Rows(0)("location_id")))
        Assert.Equal("B-02", ds.Tables(0).Rows(0)("location_name"))
        Assert.Equal(s.Warehouse, ds.Tables(0).Rows(0)("reference"))
        Assert.StartsWith("BC2", CStr(ds.Tables(0).Rows(0)("barcode")))
        Assert.Equal(0, ModelWarehouse._getLocation(s.WarehouseId, s.ProductId, 9).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub GetKitItemsListsComponents()
        ' The kit row has product_id = kit and kit_product_id = the component. The result's
        ' P_kit_product_id, p_quantity and quantity are checked against these values, with both
        ' quantity columns at 2 here.
        Dim s = NewStock()
        Dim kit = CInt(Exec("INSERT INTO product (supplier_id, product_name, seller_sku, is_kit) VALUES (@p0, 'Kit', @p1, 1)", s.SupplierId, "KIT-" & s.Sku))
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity) VALUES (@p0, @p1, 2)", kit, s.ProductId)
        Dim ds = ModelWarehouse._getKitItems(kit)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Dim r = ds.Tables(0).Rows(0)
        Assert.Equal(s.ProductId, CInt(r("P_kit_product_id")))
        Assert.Equal(2, CInt(r("p_quantity")))
        Assert.Equal(2, CInt(r("quantity")))
        Assert.Equal(s.Sku, r("seller_sku"))
        Assert.StartsWith("Prov ", CStr(r("supplier_name")))
    End Sub

    ''' <summary>
    ''' The description gets a 6-character GUID suffix so each test has its own reason row to
    ''' select.
    ''' </summary>
    Friend Shared Function NewReason() As Integer
        Return CInt(Exec("INSERT INTO move_reason (reason_description) VALUES (@p0)", "Conteo " & Guid.NewGuid().ToString("N").Substring(0, 6)))
    End Function

    Friend Shared Function OpenForm(Of T As Form)() As T
        ' Last throws when no form of type T is open, so a call doubles as an assertion that the
        ' form was opened.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Raises KeyDown(Enter) on a text box, as a user pressing Enter.</summary>
    Friend Shared Sub PressEnter(box As Control)
        ' OnKeyDown is protected, so it is reached by reflection on Control. This raises the box's
        ' KeyDown handlers without needing real focus or a keystroke.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub InventoryOpensTheStockOfTheProductByLocation()
        TestSupport.Reset()
        Dim s = NewStock()
        ' 7 units sit in Loc1 and 0 in Loc2, so the zero row only shows once ChkView1 is cleared:
        ' 1 grid row, then 2.
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 7), (@p0, @p2, 0)", s.ProductId, s.Loc1, s.Loc2)
        Forms.WarehouseInventoryList.Show()
        Forms.WarehouseInventoryList.TxtSearch.Text = s.Sku
        Forms.WarehouseInventoryList.BtnSearch.PerformClick()
        Assert.Equal(1, Forms.WarehouseInventoryList.DataGridView1.Rows.Count)
        ' The search matches the unique SKU, so exactly one row comes back, and qty_available is
        ' the 7 inserted above.
        Assert.Equal(7, CInt(Forms.WarehouseInventoryList.DataGridView1.Rows(0).Cells("qty_available").Value))
        Forms.WarehouseInventoryList.BtnStockLocation.PerformClick()
        ' Pump runs before OpenForm; the stock-by-location form is only looked up after the
        ' click's work has run.
        Pump()
        Dim f = OpenForm(Of WarehouseInventoryListStockLocation)()
        Assert.Equal(s.ProductId, f.product_id)
        Assert.Equal(1, f.DataGridView1.Rows.Count)
        Assert.Equal("A-01", f.DataGridView1.Rows(0).Cells("location_name").Value)
        f.ChkView1.Checked = False
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        f.Close()
        Forms.WarehouseInventoryList.Close()
    End Sub

    <Fact>
    Public Sub KardexShowsTheMovesOfTheProductBetweenTwoDates()
        TestSupport.Reset()
        Dim s = NewStock()
        ' Both calls use the same location on each side and the type value 4, which is the value
        ' the search selects in CBMoveType below.
        ModelWarehouse._ProductStockUpdate(s.ProductId, 5, 4, "K1", "Conteo", s.Loc1, s.Loc1, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        ModelWarehouse._ProductStockUpdate(s.ProductId, 9, 4, "K2", "Conteo", s.Loc2, s.Loc2, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        Forms.WarehouseKardex.Show()
        Pump()
        ' An Integer is assigned to Text, relying on implicit conversion.
        Forms.WarehouseKardex.TxtProductId.Text = s.ProductId
        Forms.WarehouseKardex.CBMoveType.SelectedValue = 4
        ' The range runs from yesterday to today, so both moves made just above fall inside it and
        ' the result grid shows 2 rows.
        Forms.WarehouseKardex.DateTimePicker1.Value = Date.Today.AddDays(-1)
        Forms.WarehouseKardex.DateTimePicker2.Value = Date.Today
        Forms.WarehouseKardex.BtnSearch.PerformClick()
        Pump()
        Dim f = OpenForm(Of WarehouseKardexStockMoves)()
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        Assert.StartsWith("Inventario", CStr(f.DataGridView1.Rows(0).Cells("user_fullname").Value))
        f.Close()
        ' A range before the moves finds nothing.
        Forms.WarehouseKardex.DateTimePicker1.Value = Date.Today.AddDays(-9)
        Forms.WarehouseKardex.DateTimePicker2.Value = Date.Today.AddDays(-8)
        Forms.WarehouseKardex.BtnSearch.PerformClick()
        Pump()
        ' An empty range reports "Sin resultados", yet a WarehouseKardexStockMoves form is still
        ' open afterwards; OpenForm would throw otherwise, and it is closed here.
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("Sin resultados"))
        OpenForm(Of WarehouseKardexStockMoves)().Close()
        Forms.WarehouseKardex.Close()
    End Sub

    <Fact>
    Public Sub ManualAdjustmentFromTheProductFormSetsTheStockOfTheLocation()
        TestSupport.Reset()
        Dim s = NewStock()
        Dim reason = NewReason()
        ' Loc2 starts at 3, so the expected 12 later shows the adjustment sets the stock rather
        ' than adding to it, which would give 15.
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 3)", s.ProductId, s.Loc2)
        Exec("UPDATE product SET category_id = 43211507, product_type_id = 1, codebar = '', upc = '', cost_tax_inc = 80, product_real_cost = 80, default_price = 150, weight = 1, v_weight = 1, height = 1, width = 1, length = 1, " &
             "box_quantity = 1, box_weight = 1, box_height = 1, box_length = 1, box_width = 1, date_add = NOW(), user_id = @p1 WHERE product_id = @p0", s.ProductId, s.UserId)
        Forms.MDIParent1.Show()
        Forms.MDIParent1.NuevoProductoToolStripMenuItem.PerformClick()
        Pump()
        ' The product form opens as an MDI child of MDIParent1, so it is found among MdiChildren
        ' rather than through Forms.
        Dim pf = Forms.MDIParent1.MdiChildren.OfType(Of ProductFormfrm).Last()
        pf.TXTProductID.Text = s.ProductId
        pf.Button4.PerformClick()
        pf.ChkView1.Checked = False
        ' The adjustment dialog is modal: it is answered as a user fills it.
        Dim t As New Timer With {.Interval = 100}
        ' This runs every 100 ms while BtnOnHandUpd's click is blocked in the modal dialog. It
        ' waits until the dialog is visible, stops the timer first so the dialog is filled only
        ' once, checks that it received this product's id, and then saves.
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.OfType(Of ProductStockUpdatefrm).FirstOrDefault()
                               If f Is Nothing OrElse Not f.Visible Then Exit Sub
                               t.Stop()
                               Assert.Equal(CStr(s.ProductId), f.ProductIDLBL.Text)
                               f.WarehouseCB.SelectedValue = s.WarehouseId
                               f.LocationCB.SelectedValue = s.Loc2
                               f.QuantityTxt.Text = "12"
                               f.ReasonCB.SelectedValue = reason
                               f.CommentsTXT.Text = "Conteo ciclico"
                               f.BtnSave.PerformClick()
                           End Sub
        t.Start()
        ' Walks up from the button and selects every enclosing TabPage. PerformClick only acts on
        ' a button that can be selected, which needs it to be on the visible tab.
        Dim c As Control = pf.BtnOnHandUpd
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        Pump()
        Assert.True(pf.BtnOnHandUpd.Enabled)
        pf.BtnOnHandUpd.PerformClick()
        ' Stopping the timer again keeps it from firing later if the dialog never appeared.
        t.Stop()
        Assert.Equal(12, CInt(Qty(s.ProductId, s.Loc2)))
        Dim m = Table("SELECT * FROM stock_move WHERE product_id = @p0", s.ProductId)
        Assert.Equal(4, CInt(m.Rows(0)("move_type_id")))
        ' The stored comment ends with the typed text after " - ", so the save prefixes something
        ' to it.
        Assert.EndsWith(" - Conteo ciclico", CStr(m.Rows(0)("comments")))
        ' The product form shows the new stock.
        Assert.Equal(12, CInt(pf.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("location_name").Value) = "B-02").Cells("quantity").Value))
        pf.Close()
    End Sub

    <Fact>
    Public Sub AdjustmentWithoutReasonOrWithAShortCommentIsRefused()
        TestSupport.Reset()
        Dim s = NewStock()
        Dim reason = NewReason()
        ' The form is built directly, not through Forms, and the product id is written into its
        ' label before it loads.
        Dim f As New ProductStockUpdatefrm
        f.ProductIDLBL.Text = s.ProductId
        f.Show()
        Pump()
        f.WarehouseCB.SelectedValue = s.WarehouseId
        f.QuantityTxt.Text = "5"
        f.CommentsTXT.Text = "Conteo ciclico"
        ' No reason is chosen yet, so this save must be refused with "Seleccione la razon de este
        ' ajuste".
        f.BtnSave.PerformClick()
        f.ReasonCB.SelectedValue = reason
        f.CommentsTXT.Text = "abc"
        ' A reason is now chosen but "abc" is too short, giving "Escriba la razon del ajuste".
        ' Each message is expected twice, once from this form and once from the CSV form.
        f.BtnSave.PerformClick()
        f.Close()
        ' The mass update keeps the same rules.
        Dim csv As New ProductStockUpdateCSV2
        csv.Show()
        Pump()
        csv.CommentsTXT.Text = "Conteo ciclico"
        csv.Button1.PerformClick()
        csv.ReasonCB.SelectedValue = reason
        csv.CommentsTXT.Text = "abc"
        csv.Button1.PerformClick()
        Assert.Equal(2, TestSupport.Messages.Where(Function(m) m = "Seleccione la razon de este ajuste").Count)
        Assert.Equal(2, TestSupport.Messages.Where(Function(m) m = "Escriba la razon del ajuste").Count)
        ' No refused save may write a stock move.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM stock_move WHERE product_id = @p0", s.ProductId)))
        csv.Close()
    End Sub

    ''' <summary>An .xlsx with a header row and one row per product: code, (unused), quantity, location name.</summary>
    Friend Shared Function MakeXlsx(rows As String()()) As String
        ' Each call writes a new, uniquely named file under the temp folder.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "stock_" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' Numeric text becomes a plain number cell, and anything else an inline string, so no
        ' shared-strings part is needed.
        Dim cell = Function(v As String) If(IsNumeric(v), "<c><v>" & v & "</v></c>", "<c t=""inlineStr""><is><t>" & v & "</t></is></c>")
        ' The fixed header row is put ahead of the given rows. Cells carry no references and
        ' follow each other in order.
        Dim sheet = "<?xml version=""1.0"" encoding=""UTF-8""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>" &
            String.Join("", {New String() {"codigo", "nombre", "cantidad", "ubicacion"}}.Concat(rows).Select(Function(r) "<row>" & String.Join("", r.Select(cell)) & "</row>")) &
            "</sheetData></worksheet>"
        ' A shared prefix that is completed with the relationship type and target for both the
        ' package and the workbook relationships. rId1 here is the id that workbook.xml points to
        ' through r:id.
        Dim rels = "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/"
        Dim parts As New Dictionary(Of String, String) From {
            {"[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>"},
            {"_rels/.rels", rels & "officeDocument"" Target=""xl/workbook.xml""/></Relationships>"},
            {"xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""Hoja1"" sheetId=""1"" r:id=""rId1""/></sheets></workbook>"},
            {"xl/_rels/workbook.xml.rels", rels & "worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>"},
            {"xl/worksheets/sheet1.xml", sheet}}
        ' Disposing the archive finishes every entry, so the file is complete before the path is
        ' returned.
        Using zip = ZipFile.Open(path, ZipArchiveMode.Create)
            For Each kv In parts
                Using w As New StreamWriter(zip.CreateEntry(kv.Key).Open())
                    w.Write(kv.Value)
                End Using
            Next
        End Using
        Return path
    End Function

    ''' <summary>Answers the next file dialog with the given file, as a user choosing it.</summary>
    Friend Shared Sub ChooseFile(path As String)
        ' The timer is started before the click that opens the dialog, because the dialog is modal
        ' and the click does not return until it closes.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' A dialog is matched either by a type name containing "FileDialog"
                               ' or by the type name "DialogForm".
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().FullName.Contains("FileDialog") Or f.GetType().Name = "DialogForm")
                               If dlg Is Nothing Then Exit Sub
                               t.Stop()
                               Dim all As New List(Of Control)
                               ' Collects the dialog and every nested control recursively, since
                               ' the file name box and the button sit inside child containers.
                               Dim walk As Action(Of Control) = Sub(c)
                                                                    all.Add(c)
                                                                    For Each x As Control In c.Controls : walk(x) : Next
                                                                End Sub
                               walk(dlg)
                               ' The editable combo, DropDown style, takes the file path. The
                               ' button is then found by its text "Open" with any mnemonic '&'
                               ' removed.
                               all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                               all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                           End Sub
        t.Start()
    End Sub

    Private Function LoadExcel(s As Stock, csv As ProductStockUpdateCSV2) As String
        ' One row uses the real product id with 15 at 'A-01'; the other uses an id expected not to
        ' exist, so the grid holds one good row and one "NOT FOUND" row.
        Dim path = MakeXlsx({New String() {s.ProductId, "x", "15", "A-01"}, New String() {"999999999", "x", "4", "A-01"}})
        ' The warehouse is chosen before loading, so 'A-01' resolves to this test's Loc1 and not
        ' another warehouse's location of the same name.
        csv.LocationNameCB.SelectedValue = s.WarehouseId
        ' ChooseFile must run before Button3, since the click blocks while the file dialog is
        ' open.
        ChooseFile(path)
        csv.Button3.PerformClick()
        Return path
    End Function

    <Fact>
    Public Sub MassUpdateFromExcelSetsStockAndLogsIt()
        TestSupport.Reset()
        Dim s = NewStock()
        Dim reason = NewReason()
        Forms.WarehouseInventoryList.Show()
        Forms.WarehouseInventoryList.BtnStockUpdateCSV.PerformClick()
        Pump()
        Dim csv = OpenForm(Of ProductStockUpdateCSV2)()
        Dim path = LoadExcel(s, csv)
        Assert.Equal(2, csv.DataGridView1.Rows.Count)
        Assert.Equal("NOT FOUND", csv.DataGridView1.Rows(1).Cells("product_name").Value)
        csv.ReasonCB.SelectedValue = reason
        csv.CommentsTXT.Text = "Inventario anual"
        csv.Button1.PerformClick()
        ' Only the found row is applied. The missing product is marked IGNORED, and the valid row
        ' still goes through.
        Assert.Equal("UPDATED", csv.DataGridView1.Rows(0).Cells("response").Value)
        Assert.Equal("IGNORED", csv.DataGridView1.Rows(1).Cells("response").Value)
        ' Loc1 had no product_location row, so the 15 from the spreadsheet becomes its stock.
        Assert.Equal(15, CInt(Qty(s.ProductId, s.Loc1)))
        Dim log = Table("SELECT * FROM stock_update_csv WHERE product_id = @p0", s.ProductId)
        Assert.Equal(1, log.Rows.Count)
        ' The log stores the full temp path, the resolved location and the logged-in user.
        Assert.Equal(path, log.Rows(0)("file_name"))
        Assert.Equal(s.Loc1, CInt(log.Rows(0)("location_id")))
        Assert.Equal(s.UserId, CInt(log.Rows(0)("user_id")))
        ' The batch name shown on the form becomes the source of the resulting stock move.
        Assert.Equal(csv.BatchNameTxt.Text, Scalar("SELECT source FROM stock_move WHERE product_id = @p0 AND move_type_id = 4", s.ProductId))
        csv.Close()
        Forms.WarehouseInventoryList.Close()
    End Sub

    <Fact>
    Public Sub MassUpdateIsRefusedToAUserWithoutChangeStock()
        TestSupport.Reset()
        Dim s = NewStock(changestock:=0)
        Dim reason = NewReason()
        Dim csv As New ProductStockUpdateCSV2
        csv.Show()
        Pump()
        LoadExcel(s, csv)
        ' Loading the file still works without the privilege; only the save is refused.
        Assert.Equal(2, csv.DataGridView1.Rows.Count)
        csv.ReasonCB.SelectedValue = reason
        csv.CommentsTXT.Text = "Inventario anual"
        csv.Button1.PerformClick()
        Assert.Contains("No tiene privilegios para modificar el inventario", TestSupport.Messages)
        ' Nothing is returned because no product_location row was ever created for Loc1.
        Assert.Null(Qty(s.ProductId, s.Loc1))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM stock_update_csv WHERE product_id = @p0", s.ProductId)))
        csv.Close()
    End Sub

    <Fact>
    Public Sub BinTransferMovesStockBetweenLocations()
        TestSupport.Reset()
        Dim s = NewStock()
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 10)", s.ProductId, s.Loc1)
        Forms.WarehouseBinTransfer.Show()
        Dim sel As New WarehouseBinTransferProductSelection
        sel.Show()
        Pump()
        ' The text is built as the SKU, " *", the product id and " -> Producto". Pressing Enter on
        ' it fills the transfer form with that product.
        sel.TxtSearchSellerSku.Text = s.Sku & " *" & s.ProductId & " -> Producto"
        PressEnter(sel.TxtSearchSellerSku)
        Assert.Equal(CStr(s.ProductId), Forms.WarehouseBinTransfer.ProductIdLbl.Text)
        Assert.False(Forms.WarehouseBinTransfer.QuantityTxt.ReadOnly)
        ' The source combo is preselected to Loc1, the only location given stock for this product.
        Assert.Equal(s.Loc1, CInt(Forms.WarehouseBinTransfer.SourceLocationCB.SelectedValue))
        Forms.WarehouseBinTransfer.TargetLocationCB.SelectedValue = s.Loc2
        ' More than the origin holds is refused.
        Forms.WarehouseBinTransfer.QuantityTxt.Text = "11"
        Forms.WarehouseBinTransfer.BtnTransfer.PerformClick()
        Assert.Contains("No hay stock suficiente en la ubicacion de origen", TestSupport.Messages)
        Assert.Equal(10, CInt(Qty(s.ProductId, s.Loc1)))
        Forms.WarehouseBinTransfer.QuantityTxt.Text = "4"
        ' With 4 out of 10, Loc1 keeps 6 and Loc2 receives 4. The move is recorded with both
        ' locations and move_type_id 2.
        Forms.WarehouseBinTransfer.BtnTransfer.PerformClick()
        Assert.Equal(6, CInt(Qty(s.ProductId, s.Loc1)))
        Assert.Equal(4, CInt(Qty(s.ProductId, s.Loc2)))
        Assert.Equal(2, CInt(Scalar("SELECT move_type_id FROM stock_move WHERE product_id = @p0 AND source_location_id = @p1 AND destination_location_id = @p2", s.ProductId, s.Loc1, s.Loc2)))
        Forms.WarehouseBinTransfer.Close()
    End Sub

    <Fact>
    Public Sub PickingPrintsTheSeparatorOfTheChosenProduct()
        TestSupport.Reset()
        Dim s = NewStock()
        ' The batch name embeds the product id, so it is unique per run and can pick its row out
        ' of the picking list grid.
        Dim batch = "PK" & s.ProductId
        Dim order = CInt(Exec("INSERT INTO sale_order_header (customer_id) VALUES (27)"))
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity) VALUES (@p0, @p1, 3)", order, s.ProductId)
        Exec("INSERT INTO picking_list (sale_order_id, batch, warehouse_id, date_created) VALUES (@p0, @p1, @p2, NOW())", order, batch, s.WarehouseId)
        Forms.WarehousePickingList.Show()
        Pump()
        Dim grid = Forms.WarehousePickingList.DataGridView1
        ' Setting CurrentCell on the row with this batch makes it the selected one when BtnOpen is
        ' clicked.
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("batch").Value) = batch).Cells(0)
        Forms.WarehousePickingList.BtnOpen.PerformClick()
        Assert.Equal(batch, Forms.WarehousePickingForm.BatchLbl.Text)
        ' cont shows 3, the quantity of the single order detail inserted above.
        Assert.Equal(3, CInt(Forms.WarehousePickingForm.DataGridView1.Rows(0).Cells("cont").Value))
        Dim sel As New WarehousePickingProductSelection
        sel.Show()
        Pump()
        sel.TxtSearchSellerSku.Text = s.Sku & " *" & s.ProductId & " -> Producto"
        PressEnter(sel.TxtSearchSellerSku)
        Assert.Equal(CStr(s.ProductId), Forms.WarehousePickingForm.ScannedProductIdLbl.Text)
        ' Scanning the product writes a PDF into that folder, named from the product id and the
        ' batch.
        Assert.True(File.Exists("C:\MerchantExportCBT\\separdor_" & s.ProductId & "_" & batch & ".pdf"))
        Forms.WarehousePickingForm.Close()
        Forms.WarehousePickingList.Close()
    End Sub
End Class
