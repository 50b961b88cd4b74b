Imports System.Configuration
Imports System.IO
Imports System.Net
Imports FenroVan

''' <summary>Almacen > Salidas > Salidas x Almacen: Aplicar's actions on ticked orders (labels and
''' picking list, label download, carrier status, Entregado/Embarcado), the list's links,
''' export and Enter, and the label/model jobs with no caller.</summary>
Public Class LabelsByWarehouseTests
    Implements IDisposable

    ''' <summary>
    ''' The application's default form instances, so the tests reach the same MDI parent and log
    ''' window that the application's own code writes to.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    Private ReadOnly ProductId As Integer
    Private ReadOnly UserId As Integer
    Private ReadOnly Sku As String
    ''' <summary>
    ''' A fresh printer name for each test instance, stored as the user's printer1; a job's settings
    ''' then show "printer=" with this exact value only when the label went to this user's printer.
    ''' </summary>
    Private ReadOnly Printer As String = "ZEBRA-" & Guid.NewGuid().ToString("N").Substring(0, 6)

    ''' <summary>
    ''' Each test gets its own user, supplier and product. The user row stores MD5('x') as the
    ''' password, so the login below with "x" can match it, and the later picking-list check
    ''' compares user_id with the UserId inserted here.
    ''' </summary>
    Public Sub New()
        TestSupport.Reset()
        Dim email = Unique("u") & "@example.com"
        ' Exec returns the new row's id, which is kept as UserId; menu_warehouse = 1 and printer1
        ' = Printer are the only user settings these tests rely on.
        UserId = Exec("INSERT INTO user (email, pass, user_name, user_fullname, printer1, menu_warehouse) VALUES (@p0, MD5('x'), @p1, 'Almacenista Prueba', @p2, 1)", email, Unique("user"), Printer)
        ModelUser._login(email, "x")
        Sku = Unique("SKU-")
        Dim supplier = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", Unique("Proveedor "))
        ' Pedido gives every order a line of this product and the list is searched by its
        ' seller_sku, so each search finds only orders made by the current test.
        ProductId = Exec("INSERT INTO product (supplier_id, product_name, seller_sku, is_kit, active) VALUES (@p0, 'Jarra de vidrio', @p1, 0, 1)", supplier, Sku)
        Forms.MDIParent1.Show()
        'The log window's columns (sale order, status, message) as its callers fill them.
        If Forms.WarehouseDeliveryOrderListLog.DataGridView1.Columns.Count = 0 Then
            For Each c In {"sale_order_id", "status", "message"}
                Forms.WarehouseDeliveryOrderListLog.DataGridView1.Columns.Add(c, c)
            Next
        End If
        Pump()
    End Sub

    ''' <summary>
    ''' The open forms are copied into a list first, because disposing a form removes it from
    ''' Application.OpenForms and would change the collection while it is being enumerated.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Eight hex characters of a new GUID, so names and SKUs from different runs against the same
    ''' database do not collide; Unique("SKU-") gives "SKU-" followed by 8 characters.
    ''' </summary>
    Private Shared Function Unique(prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    'An order with one line of the test's product, as the list finds it; returns the order id.
    Private Function Pedido(customer_id As Integer, carrier As String, Optional tracking As String = Nothing, Optional shipping_id As String = Nothing,
                            Optional status As Integer = 6, Optional reference As String = Nothing) As Integer
        ' tracking and shipping_id go in as SQL NULL when omitted, and reference defaults to "R"
        ' plus 8 hex characters; Pedido(27, "Fedex") therefore gives an order with no tracking, no
        ' shipping id and a line at status 6.
        Dim id = Exec("INSERT INTO sale_order_header (customer_id, sale_order_type_id, carrier_id, date_add, reference_order_number, shipment_provider, tracking_number, shipping_id_number, shipping_recipient, count_items, mediation_status) " &
                      "VALUES (@p0, 1, 1, NOW(), @p1, @p2, @p3, @p4, 'Rosa Diaz', 1, '')", customer_id, If(reference, Unique("R")), carrier, If(tracking, DBNull.Value), If(shipping_id, DBNull.Value))
        ' Exactly one detail line with quantity 1, and LineStatus reads this line's status, so the
        ' status checks in the tests see this row.
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, sale_order_status_id, date_add) VALUES (@p0, @p1, 1, @p2, NOW())", id, ProductId, status)
        Return CInt(id)
    End Function

    'Opens the list as the menu does, finds the orders (by the test's SKU), ticks them and applies the action.
    Private Function Aplica(action As String, ParamArray ids() As Integer) As WarehouseDeliveryOrderListByWarehouse
        ' Reset runs before the list is opened, so the TestSupport.Messages checked after an
        ' action hold only what that action produced.
        TestSupport.Reset()
        Dim f As New WarehouseDeliveryOrderListByWarehouse
        f.Show()
        Pump()
        ' Searching by the test's SKU limits the grid to this test's orders before any row is
        ' ticked.
        f.SearchTxt.Text = Sku
        f.Button3.PerformClick()
        For Each row As DataGridViewRow In f.DataGridView1.Rows
            ' Rows are ticked when their id is among ids and unticked otherwise, so no order left
            ' ticked from an earlier state is acted on.
            row.Cells("chk").Value = ids.Contains(CInt(row.Cells("sale_order_id").Value))
        Next
        ' Every requested order must have been found and ticked; an order the list does not show
        ' fails the test here, not at a later and less clear assertion.
        Assert.Equal(ids.Length, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) CBool(r.Cells("chk").Value)))
        f.ActionMerchantCB.SelectedValue = action
        ' The assertions after Aplica read the log, database and spool straight after this
        ' returns, so they depend on the chosen action finishing inside the click.
        f.Button2.PerformClick()
        Return f
    End Function

    Private Shared Function Spool() As String
        ' Print jobs land in this folder as a ".txt" settings file with a ".pdf" or ".zpl" of the
        ' same base name beside it, which is how JobSettings, Job and the ZPL test pair them.
        Return PdfPrintingNet.PdfPrint.SpoolFolder
    End Function

    'The settings file of the last print job of a file.
    Private Shared Function JobSettings(archivo As String) As String
        ' Matching "file=" plus the full path plus a line feed keeps "guias\12.pdf" from also
        ' matching "guias\123.pdf"; when a file was printed more than once, the last match in
        ' Directory.GetFiles order is taken.
        Dim settings = Directory.GetFiles(Spool(), "*.txt").LastOrDefault(Function(p) File.ReadAllText(p).Contains("file=" & archivo & vbLf))
        Assert.False(settings Is Nothing, "no print job for " & archivo)
        Return settings
    End Function

    'The print job of a file: its settings and the text of the printed PDF (Ghostscript's text output).
    Private Shared Function Job(archivo As String) As (Settings As String, Text As String)
        Dim settings = JobSettings(archivo)
        ' The printed PDF sits beside its settings file with the same name, so only the extension
        ' is changed to find it.
        Return (File.ReadAllText(settings), PdfText(Path.ChangeExtension(settings, ".pdf")))
    End Function

    'Raises a control's event as the user's key or click does.
    Private Shared Sub Raise(target As Control, method As String, e As EventArgs)
        ' Finds the control's non-public instance method taking exactly e's type, e.g.
        ' OnKeyPress(KeyPressEventArgs), and calls it so the form's handlers run as for a real key
        ' or click; a method with no such overload makes GetMethod return Nothing and the Invoke
        ' fails.
        target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    'The text of the printed file drawn from a point outside its page (Ghostscript's text positions against the MediaBox), "|" between pieces.
    Private Shared Function OffPage(archivo As String) As String
        Dim pdf = Path.ChangeExtension(JobSettings(archivo), ".pdf")
        ' The MediaBox holds four numbers, lower-left x and y then upper-right x and y; a letter
        ' page "[0 0 612 792]" gives a width of 612 and a height of 792.
        Dim box = Text.RegularExpressions.Regex.Match(File.ReadAllText(pdf), "/MediaBox\s*\[\s*([-\d.]+)\s+([-\d.]+)\s+([-\d.]+)\s+([-\d.]+)").Groups
        ' Parsed with the invariant culture so "612.0" reads the same under a locale that uses a
        ' comma as the decimal separator.
        Dim n = Function(i As Integer) Double.Parse(box(i).Value, Globalization.CultureInfo.InvariantCulture)
        Dim fuera As New List(Of String)
        ' With -dTextFormat=1 Ghostscript writes spans carrying a bbox and one c attribute per
        ' character; Singleline lets ".*?" run across line breaks inside a span.
        For Each span As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(PdfText(pdf, "-dTextFormat=1"), "<span bbox=""(-?\d+) (-?\d+) (-?\d+) (-?\d+)""[^>]*>(.*?)</span>", Text.RegularExpressions.RegexOptions.Singleline)
            Dim b = Enumerable.Range(1, 4).Select(Function(i) CDbl(span.Groups(i).Value)).ToArray()
            ' Only the span's first corner is compared with the page: a span at bbox "-5 100 ..."
            ' or at an x beyond the width counts as drawn off the page.
            If b(0) < 0 OrElse b(1) < 0 OrElse b(0) > n(3) - n(1) OrElse b(1) > n(4) - n(2) Then
                ' The span's text is rebuilt by joining the character values of its c attributes.
                fuera.Add(String.Concat(Text.RegularExpressions.Regex.Matches(span.Groups(5).Value, " c=""([^""]*)""").Cast(Of Text.RegularExpressions.Match).Select(Function(c) c.Groups(1).Value)))
            End If
        Next
        ' An empty string means no text was placed off the page, which is what the tests assert.
        Return String.Join("|", fuera)
    End Function

    Private Shared Function PdfText(path As String, Optional format As String = "") As String
        ' txtwrite writes the PDF's text to standard output ("-sOutputFile=-"); the full path is
        ' quoted so folders with spaces still work, and format adds an extra switch such as the
        ' text format.
        Dim psi As New ProcessStartInfo("gs", "-q -dNOPAUSE -dBATCH -dSAFER -sDEVICE=txtwrite " & format & " -sOutputFile=- """ & IO.Path.GetFullPath(path) & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            ' Standard output is read to the end before WaitForExit, since waiting first can block
            ' once the pipe buffer fills on a long PDF.
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>
    ''' Joins "status:message" for every log row whose first cell is the order id; one entry gives
    ''' "OK:Guia impresa correctamente", while two entries for the same order give "A:x|B:y", so
    ''' Assert.Equal also fails when an order is logged twice.
    ''' </summary>
    Private Shared Function Log(id As Integer) As String
        Return String.Join("|", FenroVan.My.MyProject.Forms.WarehouseDeliveryOrderListLog.DataGridView1.Rows.Cast(Of DataGridViewRow).
                           Where(Function(r) CStr(r.Cells(0).Value) = CStr(id)).Select(Function(r) r.Cells(1).Value & ":" & r.Cells(2).Value))
    End Function

    Private Shared Function LineStatus(id As Integer) As Integer
        ' Reads the status of the order's single detail line, the one Pedido created.
        Return CInt(Scalar("SELECT sale_order_status_id FROM sale_order_detail WHERE sale_order_id = @p0", id))
    End Function

    ''' <summary>
    ''' Service hosts come from the test's app settings, e.g. ClaroHost, so the tests call the same
    ''' addresses the application is configured with.
    ''' </summary>
    Private Shared Function Host(key As String) As String
        Return ConfigurationManager.AppSettings(key)
    End Function

    Private Shared Function Post(url As String, json As String) As String
        Using wc As New WebClient
            wc.Headers(HttpRequestHeader.ContentType) = "application/json"
            ' UploadString sends a POST, and a response with an error status raises a
            ' WebException, so a rejected setup call fails the test at once.
            Return wc.UploadString(url, json)
        End Using
    End Function

    <Fact>
    Public Sub PrintsTheLabelsOfTwoMarketplacesWithAPickingListAndLogsARefusedLabel()
        ' A shipping id of "0" gives an order whose label cannot be obtained, which the log must
        ' report while the other two orders still print.
        Dim rechazado = Pedido(27, "MEL Distribution", shipping_id:="0")
        ' The shipping id takes the time of day so each run asks for a different shipment.
        Dim ml = Pedido(27, "MEL Distribution", tracking:="MEL" & Unique(""), shipping_id:="4100" & Now.ToString("HHmmss"))
        Dim lp = Pedido(100, "Fedex", tracking:="LPG" & Unique(""), reference:=Unique("LP"))

        ' All three orders are applied in one click, so they share one picking-list batch, the
        ' refused one included.
        Aplica("ImprimirGuia", rechazado, ml, lp)

        'The refused label is logged and the order keeps its status; the others are printed and go to "En ruta".
        Assert.Contains("ERROR:No se ha creado guia o no se puede descargar de api", Log(rechazado))
        ' The refused order stays at 6 while the printed ones move to 7.
        Assert.Equal(6, LineStatus(rechazado))
        For Each id In {ml, lp}
            Assert.Equal("OK:Guia impresa correctamente", Log(id))
            Assert.Equal(7, LineStatus(id))
            ' Each label is saved as guias\<order id>.pdf and printed from there, so the print job
            ' is found by that path.
            Dim printed = Job("C:\MerchantExportCBT\guias\" & id & ".pdf")
            Assert.Contains("SO: " & id, printed.Text)
            Assert.Contains(Sku, printed.Text)
            Assert.Contains("QTY: 1", printed.Text)
        Next
        'MercadoLibre's MEL Distribution label goes to the laser printer, Liverpool's FedEx label to the user's Zebra.
        Assert.DoesNotContain("printer=" & Printer, Job("C:\MerchantExportCBT\guias\" & ml & ".pdf").Settings)
        Assert.Contains("printer=" & Printer, Job("C:\MerchantExportCBT\guias\" & lp & ".pdf").Settings)
        Assert.Contains("Mercado Envios", Job("C:\MerchantExportCBT\guias\" & ml & ".pdf").Text)
        'Liverpool's tracking number is read from the label's barcode and recorded with its page.
        Dim tracking = CStr(Scalar("SELECT tracking_number FROM shipping_label_info WHERE sale_order_id = @p0", lp))
        Assert.Matches("^7\d{11}$", tracking)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM sale_order_tracking_number WHERE sale_order_id = @p0 AND tracking_number = @p1", lp, tracking)))
        'All three orders are in one picking list, printed with the SKU.
        Dim batch = CStr(Scalar("SELECT batch FROM picking_list WHERE sale_order_id = @p0", ml))
        Assert.Equal(3L, CLng(Scalar("SELECT COUNT(*) FROM picking_list WHERE batch = @p0", batch)))
        Assert.Contains(Sku, Job("C:\MerchantExportCBT\\picking_list_" & batch & "_0.pdf").Text)
        ' An empty result means no text of the picking list was placed outside its page.
        Assert.Equal("", OffPage("C:\MerchantExportCBT\\picking_list_" & batch & "_0.pdf"))
        Assert.True(Forms.WarehouseDeliveryOrderListLog.Visible)

        'A Liverpool kit's label lists every component with its quantity.
        Dim otherSku = Unique("SKU-")
        ' INSERT ... SELECT copies the supplier of the test product into the kit, whose SKU is the
        ' test SKU plus "-K".
        Dim kit = Exec("INSERT INTO product (supplier_id, product_name, seller_sku, is_kit, active) SELECT supplier_id, 'Juego de jarras', @p0, 1, 1 FROM product WHERE product_id = @p1", Sku & "-K", ProductId)
        ' The inner Exec runs first as an argument and inserts the cap, so the kit holds the test
        ' product twice and the cap once.
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity) VALUES (@p0, @p1, 2), (@p0, @p2, 1)", kit,
             ProductId, Exec("INSERT INTO product (product_name, seller_sku, is_kit, active) VALUES ('Tapa de jarra', @p0, 0, 1)", otherSku))
        Dim lpKit = Pedido(100, "Fedex", tracking:="LPG" & Unique(""), reference:=Unique("LP"))
        ' Pedido always uses the test product, so the line is switched to the kit afterwards.
        Exec("UPDATE sale_order_detail SET product_id = @p0 WHERE sale_order_id = @p1", kit, lpKit)
        Aplica("ImprimirGuia", lpKit)
        Assert.Equal("OK:Guia impresa correctamente", Log(lpKit))
        Dim kitLabel = Job("C:\MerchantExportCBT\guias\" & lpKit & ".pdf").Text
        ' Components appear on the label as "SKU:quantity+", e.g. the test product as "<Sku>:2+".
        Assert.Contains(Sku & ":2+", kitLabel)
        Assert.Contains(otherSku & ":1+", kitLabel)
    End Sub

    <Fact>
    Public Sub ReprintMakesNoPickingListAndAZebraSettingRoutesTheLabelToTheUsersPrinter()
        ' The setting is changed for the whole database; the Finally block sets it to 'LASER' even
        ' when an assertion fails, so later tests print in laser mode.
        Exec("UPDATE m_configuration SET value = 'ZEBRA' WHERE name = 'LABEL_PRINT_CS_FEDEX'")
        Try
            Dim ref = Unique("CS")
            ' Status 7 makes this order one that was already printed, the case a reprint handles.
            Dim id = Pedido(80, "Fedex", status:=7, reference:=ref)
            Exec("UPDATE sale_order_header SET date_add = NOW() WHERE sale_order_id = @p0", id)
            Dim cs_id = Exec("INSERT INTO m_claroshoporderitem (claroshop_order_number, estatus) VALUES (@p0, 'Embarcado')", ref)
            ' The service at ClaroHost is given the marketplace item's id with status "Embarcado",
            ' so the reprint finds the order's state there as well as in the database row above.
            Post(Host("ClaroHost") & "/orders", "{""reference"":""" & cs_id & """,""status"":""Embarcado""}")

            Aplica("ReImprimeGuia", id)

            Assert.Equal("OK:Guia impresa correctamente", Log(id))
            ' A reprint must add no picking-list row for the order.
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM picking_list WHERE sale_order_id = @p0", id)))
            Dim printed = Job("C:\MerchantExportCBT\guias\" & id & ".pdf")
            Assert.Contains("printer=" & Printer, printed.Settings)
            Assert.Contains("SO: " & id, printed.Text)
            ' Exactly one status-7 movement: the reprint does not record a second one.
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM sale_order_tracking WHERE sale_order_id = @p0 AND sale_order_status_id = 7", id)))
        Finally
            Exec("UPDATE m_configuration SET value = 'LASER' WHERE name = 'LABEL_PRINT_CS_FEDEX'")
        End Try
    End Sub

    <Fact>
    Public Sub ALiverpoolZplLabelGoesRawToTheUsersZebra()
        Dim ref = Unique("LZ")
        Dim id = Pedido(100, "DHL", tracking:="JJD" & Unique(""), reference:=ref)
        'The carrier's label for the order, uploaded to the marketplace as ZPL.
        Dim zpl = Path.Combine(Path.GetTempPath(), "guia_" & ref & ".pdf")
        ' The ZPL text is written under a ".pdf" name and carries the order reference, which is
        ' how its print job is found later.
        File.WriteAllText(zpl, "^XA^CI28" & vbLf & "^FO28,30^A0N,40,35^FDDHL Express - Liverpool^FS" & vbLf & "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS" & vbLf &
                          "^FO28,120^A0N,30,30^FDPedido " & ref & "^FS" & vbLf & "^FO28,300^BY3^BCN,120,Y,N,N^FDJJD000390014" & ref & "^FS" & vbLf & "^XZ" & vbLf)
        Using wc As New WebClient
            ' The label is uploaded as the order's document, so the print action downloads ZPL
            ' text and not a PDF.
            wc.UploadFile(Host("LiverpoolHost") & "/api/orders/" & ref & "/documents", zpl)
        End Using

        Aplica("ImprimirGuia", id)

        Assert.Equal("OK:Guia impresa correctamente", Log(id))
        Assert.Equal(7, LineStatus(id))
        ' Single fails when no ZPL job or more than one ZPL job contains the reference.
        Dim job = Directory.GetFiles(Spool(), "*.zpl").Select(Function(p) File.ReadAllText(p)).Single(Function(t) t.Contains(ref))
        ' The order id, SKU and quantity are added to the ZPL as fields before it is sent.
        Assert.Contains("^FDSO:" & id & "^FS", job)
        Assert.Contains("^FDSELLER_SKU:" & Sku & "^FS", job)
        Assert.Contains("^FDQTY:1^FS", job)
        ' The settings file of the ZPL job has the same base name as the job, with ".txt".
        Dim settings = Directory.GetFiles(Spool(), "*.zpl").Where(Function(p) File.ReadAllText(p).Contains(ref)).Select(Function(p) File.ReadAllText(Path.ChangeExtension(p, ".txt"))).Single()
        Assert.Contains("printer=" & Printer, settings)
    End Sub

    <Fact>
    Public Sub DownloadsEachLabelIntoTheLabelsFolder()
        ' Three label sources: one by a time-based shipping id, one by a unique shipping id, and
        ' one with neither, whose label comes only from the stored row below.
        Dim ml = Pedido(27, "MEL Distribution", shipping_id:="4200" & Now.ToString("HHmmss"))
        Dim ln = Pedido(23, "Fedex", shipping_id:=Unique("LN"))
        Dim ek = Pedido(96, "Fedex")
        Dim stored As String
        Using wc As New WebClient
            ' The bytes of a label are stored as base64 for the third order, so its downloaded
            ' file must be the same bytes, decoded.
            stored = Convert.ToBase64String(wc.DownloadData(Host("MercadoLibreHost") & "/shipment_labels?shipment_ids=77&response_type=pdf&access_token=t"))
        End Using
        ' The tracking row stores the label in base64 in tracking_base64, the column the download
        ' reads for this order.
        Exec("INSERT INTO sale_order_tracking_number (sale_order_id, tracking_number, tracking_base64, date_created) VALUES (@p0, '794000111222', @p1, NOW())", ek, stored)

        Try
            Aplica("DescargarGuia", ml, ln, ek)
        Catch ex As System.ComponentModel.Win32Exception
            'The folder is opened last; a machine with no desktop has nothing to open it with.
        End Try

        Assert.Contains("El proceso termino con exito", TestSupport.Messages)
        ' Downloaded labels of the first two orders are named after the recipient that Pedido
        ' writes, then the order id.
        Assert.Contains("Mercado Envios", PdfText("C:\MerchantExportCBT\guias\Rosa Diaz_" & ml & ".pdf"))
        Assert.Contains("Linio - FedEx", PdfText("C:\MerchantExportCBT\guias\Rosa Diaz_" & ln & ".pdf"))
        ' Comparing base64 strings checks that the stored label is written out byte for byte.
        Assert.Equal(stored, Convert.ToBase64String(File.ReadAllBytes("C:\MerchantExportCBT\guias\" & ek & ".pdf")))
    End Sub

    <Fact>
    Public Sub TakesTheStatusOfEachCarrier()
        ' Tracking numbers carry the time down to milliseconds, so each run registers events for
        ' new numbers.
        Dim fedex = "7940" & Now.ToString("HHmmssfff"), estafeta = "8055" & Now.ToString("HHmmssfff"), paquetexpress = "PX" & Now.ToString("HHmmssfff")
        ' The carrier-events address is derived from ClaroHost by replacing its "/claro" part with
        ' "/carriers/events".
        Post(Host("ClaroHost").Replace("/claro", "/carriers/events"), "{""carrier"":""Fedex"",""tracking_number"":""" & fedex & """,""status"":""En transito""}")
        Post(Host("ClaroHost").Replace("/claro", "/carriers/events"), "{""carrier"":""Estafeta"",""tracking_number"":""" & estafeta & """,""status"":""ENTREGADO""}")
        Post(Host("ClaroHost").Replace("/claro", "/carriers/events"), "{""carrier"":""Paquetexpress"",""tracking_number"":""" & paquetexpress & """,""status"":""delivered""}")
        Dim a = Pedido(80, "Fedex", tracking:=fedex), b = Pedido(80, "Estafeta", tracking:=estafeta), c = Pedido(80, "Paquetexpress", tracking:=paquetexpress)
        ' A carrier spelled "FedEx" with a number that has no registered event; its status is
        ' preset so the test can show it is left alone.
        Dim unknown = Pedido(80, "FedEx", tracking:="7949" & Now.ToString("HHmmssfff"))
        Exec("UPDATE sale_order_header SET carrier_shipping_status = 'Sin cambio' WHERE sale_order_id = @p0", unknown)

        Aplica("EstatusPaqueteria", a, b, c, unknown)

        Dim estatus = Function(id As Integer) CStr(Scalar("SELECT carrier_shipping_status FROM sale_order_header WHERE sale_order_id = @p0", id))
        Assert.Equal("En transito", estatus(a))
        Assert.Equal("ENTREGADO", estatus(b))
        ' Each status is stored exactly as the carrier reported it: "En transito", "ENTREGADO" and
        ' "delivered" are all kept as given.
        Assert.Equal("delivered", estatus(c))
        Assert.Equal("Sin cambio", estatus(unknown))
        Assert.Contains("El proceso termino con exito", TestSupport.Messages)
    End Sub

    <Fact>
    Public Sub MarksTheTickedOrdersShippedOrDelivered()
        ' Both orders start at 7 so each action's change can be told apart.
        Dim a = Pedido(81, "Fedex", status:=7), b = Pedido(23, "DHL", status:=7)
        Aplica("Embarcado", a, b)
        Assert.Equal(11, LineStatus(a))
        Assert.Equal(11, LineStatus(b))
        ' Only a is ticked, so a moves to 12 while b stays at 11.
        Aplica("Entregado", a)
        Assert.Equal(12, LineStatus(a))
        Assert.Equal(11, LineStatus(b))
        ' The header's status follows the line's, so both read 12.
        Assert.Equal(12, CInt(Scalar("SELECT sale_order_status_id FROM sale_order_header WHERE sale_order_id = @p0", a)))
    End Sub

    <Fact>
    Public Sub TheListTicksExportsAndSearchesWithEnter()
        Dim a = Pedido(27, "MEL Distribution"), b = Pedido(23, "Fedex")
        Dim f As New WarehouseDeliveryOrderListByWarehouse
        f.Show()
        Pump()
        f.SearchTxt.Text = Sku
        ' Enter (character 13) in the search box runs the same search as the button; two rows are
        ' expected, one per order.
        Raise(f.SearchTxt, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
        Assert.Equal(2, f.DataGridView1.Rows.Count)
        ' The select-all link ticks every row; one row is unticked afterwards before exporting.
        Raise(f.LinkSelectAll, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.LinkSelectAll.Links(0)))
        Assert.All(f.DataGridView1.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.True(CBool(r.Cells("chk").Value)))
        f.DataGridView1.Rows(1).Cells("chk").Value = False
        TestSupport.Reset()
        Try
            f.Button5.PerformClick()
        Catch ex As System.ComponentModel.Win32Exception
        End Try
        Dim export = Directory.GetFiles(".").Where(Function(p) Path.GetFileName(p).StartsWith("C:\MerchantExportCBT\salidas_almacen_")).OrderBy(Function(p) File.GetLastWriteTime(p)).Last()
        Dim lines = File.ReadAllLines(export)
        ' The export is semicolon-separated with a header line, and two lines mean one data row
        ' besides the header, which must hold order a's id between semicolons.
        Assert.StartsWith("chk;count_items;sale_order_id", lines(0))
        Assert.Equal(2, lines.Length)
        Assert.Contains(";" & a & ";", lines(1))
    End Sub
    <Fact>
    Public Sub LinioWalmartAndCoppelLabelsArePrintedStamped()
        Dim ln = Pedido(23, "Fedex", tracking:="79" & Now.ToString("HHmmssfff"), shipping_id:=Unique("LN"))
        ' This order is already at 7 and still prints, and its line stays at 7.
        Dim wm = Pedido(81, "Fedex", tracking:="79" & Now.ToString("HHmmssfff"), status:=7)
        Dim cp = Pedido(102, "Fedex", tracking:="CPG" & Unique(""), reference:=Unique("CP"))

        Aplica("ImprimirGuia", ln, wm, cp)

        For Each id In {ln, wm, cp}
            Assert.Equal("OK:Guia impresa correctamente", Log(id))
            Assert.Equal(7, LineStatus(id))
            Dim printed = Job("C:\MerchantExportCBT\guias\" & id & ".pdf")
            Assert.Contains(Sku, printed.Text)
            Assert.Contains("QTY: 1", printed.Text)
        Next
        Assert.Contains("Linio - FedEx", Job("C:\MerchantExportCBT\guias\" & ln & ".pdf").Text)
        Assert.Contains("Walmart Pangea", Job("C:\MerchantExportCBT\guias\" & wm & ".pdf").Text)
        ' The label stamped for customer 81 must keep all its text within the page.
        Assert.Equal("", OffPage("C:\MerchantExportCBT\guias\" & wm & ".pdf"))
        Assert.Contains("Coppel", Job("C:\MerchantExportCBT\guias\" & cp & ".pdf").Text)
    End Sub

    'A label made by the test: a letter sheet with a FedEx barcode (tracking number at characters 22-33) and a receipt page;
    'with a short code, an instructions page without a barcode and a page with that code come first.
    Private Shared Function EtiquetaFedex(tracking As String, Optional codigoCorto As String = Nothing) As String
        ' The whole PDF is built in memory and returned as base64, the same form in which labels
        ' are stored in tracking_base64.
        Dim ms As New MemoryStream
        Dim doc As New iTextSharp.text.Document(iTextSharp.text.PageSize.Letter)
        Dim w = iTextSharp.text.pdf.PdfWriter.GetInstance(doc, ms)
        ' Each true module from ZXing's Code128 encoder becomes a 1.5-point bar at x = 40 + 1.5 ×
        ' m, 70 points high at y = 500; the bars are filled once, after all the rectangles are
        ' added.
        Dim barras = Sub(codigo As String)
                         Dim modulos = New ZXing.OneD.Code128Writer().encode(codigo)
                         For m = 0 To modulos.Length - 1
                             If modulos(m) Then w.DirectContent.Rectangle(40 + m * 1.5F, 500, 1.5F, 70)
                         Next
                         w.DirectContent.Fill()
                     End Sub
        doc.Open()
        ' With a short code there are four pages (instructions, short barcode, label, receipt);
        ' without one there are two, which is why two merged labels give four pages.
        If codigoCorto IsNot Nothing Then
            doc.Add(New iTextSharp.text.Paragraph("Instrucciones"))
            doc.NewPage()
            barras(codigoCorto)
            doc.NewPage()
        End If
        doc.Add(New iTextSharp.text.Paragraph("FedEx Ground - Liverpool"))
        ' The 22-character prefix puts the tracking number at characters 22-33 of the barcode; a
        ' 12-character number such as "7" + 9 time digits + "42" fills exactly those places.
        barras("9622001234567890123456" & tracking)
        doc.NewPage()
        doc.Add(New iTextSharp.text.Paragraph("Comprobante de entrega"))
        doc.Close()
        Return Convert.ToBase64String(ms.ToArray())
    End Function

    <Fact>
    Public Sub ReadsTheTrackingBarcodeOfALiverpoolLabelAndStampsIt()
        Dim ref = Unique("LB")
        Dim id = Pedido(100, "Fedex", reference:=ref)
        ' "7", nine digits of the time, then "42": 12 digits, matching the ^7\d{11}$ pattern
        ' checked after printing.
        Dim tracking = "7" & Now.ToString("HHmmssfff") & "42"
        Dim label = EtiquetaFedex(tracking)
        Dim pdf As New MerchantBLLWPF.Modelos.clsPDF
        Directory.CreateDirectory("C:\MerchantExportCBT\guias")   'as the label download does before it reads the barcodes

        ' Reading the barcode returns the label unchanged while recording the tracking number and
        ' the label's page.
        Assert.Equal(label, pdf.LeeCodigoBarrasDePDF(label, id, UserId))
        Assert.Equal(tracking, CStr(Scalar("SELECT tracking_number FROM shipping_label_info WHERE sale_order_id = @p0 AND carrier_name = 'Fedex'", id)))
        Dim page = CStr(Scalar("SELECT tracking_base64 FROM sale_order_tracking_number WHERE sale_order_id = @p0 AND tracking_number = @p1", id, tracking))
        ' The page stored with the tracking number is the one with the label text, not the receipt
        ' page.
        Assert.Contains("FedEx Ground", PdfText(Guardar(page)))
        'Pages before the label, without a barcode or with a short one, are passed over.
        Dim conInstrucciones = Pedido(100, "Fedex")
        ' The same tracking number is read here even with two pages in front, the second holding
        ' only the short code barcode.
        pdf.LeeCodigoBarrasDePDF(EtiquetaFedex(tracking, "PED" & conInstrucciones), conInstrucciones, UserId)
        Assert.Equal(tracking, CStr(Scalar("SELECT tracking_number FROM shipping_label_info WHERE sale_order_id = @p0", conInstrucciones)))
        'Another customer's label is not read.
        Dim otro = Pedido(80, "Fedex")
        ' The same label, given for an order of customer 80, records nothing.
        pdf.LeeCodigoBarrasDePDF(label, otro, UserId)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM shipping_label_info WHERE sale_order_id = @p0", otro)))

        ' Stamps the order id, reference, SKU and quantity 2 onto the label, returning the stamped
        ' PDF in base64.
        Dim stamped = ModelWarehouse._base64converter(label, id, ProductId, Sku, 2, "Fedex", 100, ref)
        Dim text = PdfText(Guardar(stamped))
        Assert.Contains("SO: " & id, text)
        Assert.Contains("Reference: " & ref, text)
        Assert.Contains(Sku, text)
        Assert.Contains("QTY: 2", text)
        Assert.Contains("VALDORA - CBT", text)
    End Sub

    Private Shared Function Guardar(base64 As String) As String
        ' Each call writes to a new temporary file, so Ghostscript always reads the PDF just
        ' decoded.
        Dim archivo = Path.GetTempFileName()
        File.WriteAllBytes(archivo, Convert.FromBase64String(base64))
        Return archivo
    End Function

    <Fact>
    Public Sub ChecksOfStockCartMultilabelAndPickingList()
        ' The inner Exec inserts the warehouse first; the location then takes its id, and the
        ' product is placed there with quantity 3.
        Dim loc = CInt(Exec("INSERT INTO location (warehouse_id, location_name) VALUES (@p0, @p1)", Exec("INSERT INTO warehouse (warehouse_name, reference) VALUES (@p0, @p0)", Unique("W")), Unique("L")))
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 3)", ProductId, loc)
        ' With 3 at the location, asking for 3 is in stock and asking for 4 is not: the boundary
        ' is inclusive.
        Assert.True(ModelWarehouse._inStock(ProductId, loc, 3))
        Assert.False(ModelWarehouse._inStock(ProductId, loc, 4))
        Dim cart = Unique("C")
        ' a and b share one shipping id, c has its own.
        Dim a = Pedido(27, "Fedex", shipping_id:=cart), b = Pedido(27, "Fedex", shipping_id:=cart), c = Pedido(27, "Fedex", shipping_id:=Unique("C"))
        Assert.True(ModelWarehouse._isCart(cart))
        ' The shipping id is passed as read from the database, not as the string used to create
        ' it.
        Assert.False(ModelWarehouse._isCart(Scalar("SELECT shipping_id_number FROM sale_order_header WHERE sale_order_id = @p0", c)))
        ' These flags drive the three results below: 2 for a, 1 when a is asked with a second
        ' argument of 2, and 0 for b, which has no flags set.
        Exec("UPDATE sale_order_header SET multiguia_flag = 2, multiguia_warranty_flag = 1 WHERE sale_order_id = @p0", a)
        Assert.Equal(2, ModelWarehouse._isMultiguia(a))
        Assert.Equal(1, ModelWarehouse._isMultiguia(a, 2))
        Assert.Equal(0, ModelWarehouse._isMultiguia(b))
        'ContMultiguia: the two stored labels merged in one PDF, or the single stored label; "0" with none.
        Exec("INSERT INTO sale_order_tracking_number (sale_order_id, tracking_number, tracking_base64, date_created) VALUES (@p0, '700000000001', @p1, NOW()), (@p0, '700000000002', @p2, NOW())", a, EtiquetaFedex("700000000001"), EtiquetaFedex("700000000002"))
        Dim merged = New iTextSharp.text.pdf.PdfReader(Convert.FromBase64String(ModelWarehouse.ContMultiguia(2, a, "Fedex")))
        ' Both stored labels merged give 4 pages, 2 per label.
        Assert.Equal(4, merged.NumberOfPages)
        ' An order with no stored label gives the string "0", not an empty PDF.
        Assert.Equal("0", ModelWarehouse.ContMultiguia(0, b, "Fedex"))
        Assert.True(ModelWarehouse._CanAddPickingList(b))
        ' After adding b under batch "T" & b, a second add is refused, the batch can be printed,
        ' and a batch that was never added cannot.
        ModelWarehouse._addPickingList(b, "T" & b, 28)
        Assert.False(ModelWarehouse._CanAddPickingList(b))
        Assert.True(ModelWarehouse._CanPrintPickingList("T" & b))
        Assert.False(ModelWarehouse._CanPrintPickingList("T" & c))
        ' The picking-list row records the logged-in user, the one inserted by the constructor.
        Assert.Equal(CLng(UserId), CLng(Scalar("SELECT user_id FROM picking_list WHERE batch = @p0", "T" & b)))
    End Sub

    <Fact>
    Public Sub PrintsAPickTicketManifestsAndASeparatorSheet()
        Dim id = Pedido(27, "Fedex", tracking:="794000000123")
        ' Prints the pick ticket to ptk\ptk_0<order id>.pdf, which must carry the SKU.
        ModelWarehouse._getPTK_Laser(id, 1, 27, "REF-1", Sku, "Jarra de vidrio", "Proveedor", Now, 2, "Fedex", "794000000123", "Rosa Diaz", "A-01")
        Assert.Contains(Sku, Job("C:\MerchantExportCBT\ptk\ptk_0" & id & ".pdf").Text)

        Dim ds As New DataSet
        Dim t = ds.Tables.Add()
        ' The manifest methods get a table whose columns are named as in the database's shipment
        ' rows, with one row for the order.
        For Each c In {"date_created", "sale_order_id", "seller_sku", "tracking_number", "carrier_name"}
            t.Columns.Add(c)
        Next
        t.Rows.Add(Now, id, Sku, "794000000123", "Fedex")
        Dim batch = Unique("B")
        ModelWarehouse._printShipmentManifest("Fedex", batch, ds)
        Assert.Contains("794000000123", Job("C:\MerchantExportCBT\\shipment_manifest_Fedex_" & batch & "_0.pdf").Text)
        ModelWarehouse._printTrackingNumberList("Fedex", batch, ds)
        Assert.Contains(Sku, Job("C:\MerchantExportCBT\\_Fedex_" & batch & "_0.pdf").Text)
        ModelWarehouse._printPackageReturnManifest("Fedex", batch, ds)
        Assert.Contains("794000000123", Job("C:\MerchantExportGARTELIX\\_Fedex_" & batch & "_0.pdf").Text)
        ModelWarehouse._printSeparatorPickingList(ProductId, Sku, 3, batch)
        Assert.Contains(Sku, Job("C:\MerchantExportCBT\\separdor_" & ProductId & "_" & batch & ".pdf").Text)
        Assert.Equal("", OffPage("C:\MerchantExportCBT\\separdor_" & ProductId & "_" & batch & ".pdf"))
    End Sub

    <Fact>
    Public Sub AnOrderAlreadyAssignedIsNotAssignedAgain()
        ' Status 6 makes this an order that was already assigned.
        Dim id = Pedido(27, "Fedex", status:=6)
        ' Status movements are counted before the call, so any row added by it would show.
        Dim moves = CLng(Scalar("SELECT COUNT(*) FROM sale_order_tracking WHERE sale_order_id = @p0", id))
        TestSupport.Reset()
        ModelWarehouse._asignarKit_2(id, 1, 27, "Fedex", "REF", "Proveedor", Now, "0", "0", ProductId, Sku, "Jarra", 1, "Rosa", New DataSet, 1)
        ' The call reports that the order was already assigned ("ya fue asignado"), leaves the
        ' line at 6 and adds no movement.
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("ya fue asignado"))
        Assert.Equal(6, LineStatus(id))
        Assert.Equal(moves, CLng(Scalar("SELECT COUNT(*) FROM sale_order_tracking WHERE sale_order_id = @p0", id)))
    End Sub

    <Fact>
    Public Sub AssignsAKitOrderTakingEachComponentFromItsRack()
        Dim wh = Exec("INSERT INTO warehouse (warehouse_name, reference) VALUES (@p0, @p0)", Unique("W"))
        Exec("INSERT IGNORE INTO location (location_id, warehouse_id, location_name) VALUES (1, @p0, 'Salida')", wh)   ' where assigned stock goes
        Dim rack = Exec("INSERT INTO location (warehouse_id, location_name, barcode) VALUES (@p0, 'R-1', @p1)", wh, Unique("B"))
        Dim kit = Exec("INSERT INTO product (product_name, seller_sku, is_kit, active) VALUES ('Juego de jarras', @p0, 1, 1)", Unique("KIT-"))
        ' The kit takes 2 of the test product per unit, and the rack starts with 10.
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity) VALUES (@p0, @p1, 2)", kit, ProductId)
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 10)", ProductId, rack)
        Dim id = Pedido(27, "Fedex", status:=1)
        TestSupport.Reset()
        Dim detail = Scalar("SELECT sale_order_detail_id FROM sale_order_detail WHERE sale_order_id = @p0", id)
        ' Assigning 3 kits takes 3 × 2 = 6 units from the rack.
        ModelWarehouse._asignarKit_2(id, detail, 27, "Fedex", "REF", "Proveedor", Now, "0", "0", kit, Sku, "Juego de jarras", 3, "Rosa", ModelWarehouse._getKitItems(kit), wh)
        ' The line moves from 1 to 6 once the components are taken.
        Assert.Equal(6, LineStatus(id))
        ' 10 − 6 = 4 units left on the rack.
        Assert.Equal(4, CInt(Scalar("SELECT quantity FROM product_location WHERE product_id = @p0 AND location_id = @p1", ProductId, rack)))
        ' One stock move of 6 units from the rack to location 1.
        Assert.Equal(6, CInt(Scalar("SELECT quantity FROM stock_move WHERE product_id = @p0 AND source_location_id = @p1 AND destination_location_id = 1", ProductId, rack)))
        Assert.Equal(rack, CLng(Scalar("SELECT warehouse_id FROM sale_order_header WHERE sale_order_id = @p0", id)))
    End Sub

    <Fact>
    Public Sub MakesAndDownloadsOrderBarcodes()
        ' A code starting with "0" plus the time, so a new barcode image is generated on every
        ' run.
        Dim code = "0" & Now.ToString("HHmmssfff")
        ModelWarehouse._generateBarCode(code)
        ' The generated image is saved as barcodes\bc_<code>.jpg and must not be empty.
        Assert.True(New FileInfo("C:\MerchantExportCBT\barcodes\bc_" & code & ".jpg").Length > 0)
        Dim otro = "9" & Now.ToString("HHmmssfff")
        ' The download returns True and saves an image more than 100 pixels wide under the same
        ' naming.
        Assert.True(ModelWarehouse._downloadBarCode(otro))
        Using img As New System.Drawing.Bitmap("C:\MerchantExportCBT\barcodes\bc_" & otro & ".jpg")
            Assert.True(img.Width > 100)
        End Using
    End Sub

    <Fact>
    Public Sub LabelHelpersGetAStampedLabelOfEachMarketplace()
        Dim ml = Pedido(27, "MEL Distribution", shipping_id:="4300" & Now.ToString("HHmmss"))
        ' The helper returns the string "True", not a Boolean, and saves the stamped label as
        ' guias\<order id>.pdf.
        Assert.Equal("True", ModelWarehouse._download_MLLabel_BETA(ml, "4300" & Now.ToString("HHmmss"), ProductId, Sku, 1, "A-01"))
        Dim text = PdfText("C:\MerchantExportCBT\guias\" & ml & ".pdf")
        Assert.Contains("Mercado Envios", text)
        Assert.Contains("SSKU: " & Sku, text)
        ' The ZPL version stamps the order in lower case ("so: ") and holds a Code 128 barcode
        ' (^BCN).
        Dim zpl = ModelWarehouse._getMLLabelZPL(ml, 1, "4301" & Now.ToString("HHmmss"), "NA", 27, ProductId, Sku, 1)
        Assert.Contains("so: " & ml, zpl)
        Assert.Contains("^BCN", zpl)

        Dim ref = Unique("WM")
        Dim wm = Pedido(81, "Fedex", reference:=ref)
        Assert.Equal("True", ModelWarehouse._download_WMLabel_BETA(wm, ref, ProductId, Sku, 1))
        Assert.Contains("SELLER_SKU: " & Sku, PdfText("C:\MerchantExportCBT\guias\" & wm & ".pdf"))
        Using wc As New WebClient
            ' The issued-labels list of the service at ClaroHost must show the confirmation that
            ' the helper sent.
            Assert.Contains("walmart-confirmado", wc.DownloadString(Host("ClaroHost").Replace("/claro", "/labels/issued")))
        End Using

        Dim ln = Pedido(23, "Fedex", reference:=Unique("LN"))
        ' This helper also returns "True" and saves a label stamped with "SELLER_SKU: " and the
        ' SKU.
        Assert.Equal("True", ModelWarehouse._download_LNLabel_BETA(ln, "S1", Unique("LN"), ProductId, Sku, 1))
        Assert.Contains("SELLER_SKU: " & Sku, PdfText("C:\MerchantExportCBT\guias\" & ln & ".pdf"))
    End Sub
End Class
