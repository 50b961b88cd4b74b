Imports System.IO
Imports FenroVan

''' <summary>Contabilidad: supplier invoices and their payments, advances, credit notes,
''' pay notes, each opened from the menu as the program does.</summary>
Public Class AccountingTests
    Implements IDisposable

    ''' <summary>
    ''' These are the program's default form instances. Once a form is disposed, asking for it again
    ''' gives a new one, which is how each test starts with fresh windows.
    ''' </summary>
    Private ReadOnly Forms As FenroVan.My.MyProject.MyForms = FenroVan.My.MyProject.Forms
    Private ReadOnly Main As MDIParent1
    Private ReadOnly UserId As Integer
    Private ReadOnly SupplierName As String
    Private ReadOnly SupplierId As Integer

    ''' <summary>
    ''' xUnit builds a new instance for each test. Every test therefore gets its own user with the
    ''' accounting menu enabled, its own supplier, and a shown MDIParent1 with that user logged in.
    ''' </summary>
    Public Sub New()
        TestSupport.Reset()
        Dim email = Unique("u") & "@example.com"
        ' The test takes Exec's return as the new row's id. The password is stored as MD5('x'),
        ' which belongs with the plain "x" passed to _login below.
        UserId = Exec("INSERT INTO user (email, pass, user_name, user_fullname, menu_accounting) VALUES (@p0, MD5('x'), @p1, 'Contador Prueba', 1)", email, Unique("user"))
        ModelUser._login(email, "x")
        SupplierName = Unique("Proveedor ")
        SupplierId = Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", SupplierName)
        Main = Forms.MDIParent1
        Main.Show()
        Pump()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the open forms first, since disposing a form removes it from
        ' Application.OpenForms while the loop runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
    End Sub

    Private Shared Function Unique(prefix As String) As String
        ' This takes the first 8 of the GUID's 32 hex digits, which keeps emails, user names,
        ' supplier names and invoice numbers apart between tests and runs.
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    'Runs action on the first shown form of type T while a dialog (ShowDialog) holds the test thread.
    Private Shared Sub WhenShown(Of T As Form)(action As Action(Of T))
        ' A WinForms timer ticks on the UI thread, and a modal dialog keeps pumping messages, so
        ' the action runs inside the dialog. The watcher must be armed before the click that opens
        ' it.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Only visible forms count, so a hidden default instance of the
                                   ' same type is not taken.
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Return
                                   ' The timer is disposed before the action, so it fires once
                                   ' even if the action itself opens another dialog.
                                   timer.Dispose()
                                   action(f)
                               End Sub
        timer.Start()
    End Sub

    'A double-click on a cell, as the grid reports it to the form.
    Private Shared Sub DoubleClickCell(form As Form, grid As DataGridView, column As Integer, Optional row As Integer = 0)
        ' The current cell is set as a real double-click would set it, before the handler runs.
        grid.CurrentCell = grid.Rows(row).Cells(column)
        ' The handler is private, so it is found by name through reflection. A form without a
        ' DataGridView1_CellDoubleClick method makes GetMethod return Nothing, and the Invoke then
        ' throws.
        form.GetType().GetMethod("DataGridView1_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(form, {grid, New DataGridViewCellEventArgs(column, row)})
        Pump()
    End Sub

    Private Function NewInvoice(paynoteId As Long, total As Decimal) As String
        Dim nbr = Unique("FAC")
        ' The invoice starts with status 1 and is tied to the given pay note, with its total as
        ' the tax-excluded cost. The tests read that status after each payment.
        Exec("INSERT INTO accounts_payable (supplier_id, invoice_nbr, invoice_date, extended_cost_tax_exc, current_status_id, paynote_id, user_id, date_created) VALUES (@p0, @p1, NOW(), @p2, 1, @p3, @p4, NOW())",
             SupplierId, nbr, total, paynoteId, UserId)
        Return nbr
    End Function

    Private Function NewPayNote() As Long
        ' The header's status is left NULL. PayNoteIsListedAndOpened sets one afterwards, before
        ' it searches.
        Return Exec("INSERT INTO paynote_header (supplier_id, status_id, comments, user_id, date_created) VALUES (@p0, NULL, 'Pago semanal', @p1, NOW())", SupplierId, UserId)
    End Function

    Private Shared Sub Pay(amount As String)
        ' This fills the payment dialog as soon as it shows: payment form 3, the first bank in the
        ' list, and an SPEI reference carrying the amount.
        WhenShown(Of AccountingPaymentForm)(Sub(f)
                                                 f.AmountTXT.Text = amount
                                                 f.PaymentFormCB.SelectedValue = 3
                                                 f.BankNameCB.SelectedIndex = 0
                                                 f.ReferenceTXT.Text = "SPEI " & amount
                                                 f.Button1.PerformClick()
                                                 ' Button2 runs only if the dialog is still open
                                                 ' after Button1, so the watcher never clicks on a
                                                 ' disposed form.
                                                 If Not f.IsDisposed Then f.Button2.PerformClick()
                                             End Sub)
    End Sub

    <Fact>
    Public Sub InvoiceIsFoundAndPaidInTwoPayments()
        Dim paynote = NewPayNote()
        Dim nbr = NewInvoice(paynote, 1000D)
        Main.FacturasProveedorToolStripMenuItem.PerformClick()
        ' The menu item opens the invoice list inside the main window, and its button then opens
        ' AccountingAP there too.
        Assert.Same(Main, Forms.AccountingInvoiceList.MdiParent)
        Forms.AccountingInvoiceList.InvoiceListBTN.PerformClick()
        Dim ap = Forms.AccountingAP
        Assert.Same(Main, ap.MdiParent)
        ap.SearchTxt.Text = nbr
        ap.Button3.PerformClick()
        Assert.Equal(1, ap.DataGridView1.Rows.Count)
        Assert.Equal("1,000.00", ap.TXTTotalAmount.Text)
        ' The id is kept so the invoice's status can be read straight from accounts_payable after
        ' each payment.
        Dim apId As Integer = ap.DataGridView1.Rows(0).Cells("ap_id").Value

        ' Double-clicking column 2 of the found row opens the payments window of that invoice. It
        ' shows its number and its pay note, and no payments yet.
        DoubleClickCell(ap, ap.DataGridView1, 2)
        Dim po = Forms.AccountingPoPayments
        Assert.True(po.Visible)
        Assert.Equal(nbr, po.InvoiceNbrTXT.Text)
        Assert.Equal(paynote.ToString, po.PayNoteiDLBL.Text)
        Assert.Equal(0, po.DataGridView1.Rows.Count)

        ' Pay only arms the watcher; NewPaymentBTN then opens the dialog it fills.
        Pay("600")
        po.NewPaymentBTN.PerformClick()
        ' Paying 600 of 1000 leaves the invoice at status 2. The remaining 400 brings the paid
        ' total to 1000 and the status to 3.
        Assert.Equal(2, CInt(Scalar("SELECT current_status_id FROM accounts_payable WHERE ap_id = @p0", apId)))
        Pay("400")
        po.NewPaymentBTN.PerformClick()
        Assert.Equal(3, CInt(Scalar("SELECT current_status_id FROM accounts_payable WHERE ap_id = @p0", apId)))
        Assert.Equal(2, po.DataGridView1.Rows.Count)

        ' ORDER BY id puts the 600 payment first. Row 1 is therefore the 400 one, whose pay note,
        ' bank and user are checked.
        Dim rows = Table("SELECT paynote_id, invoice_nbr, bank_name, payment_form_id, amount, user_id FROM paynote_payment WHERE ap_id = @p0 ORDER BY id", apId)
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal(600D, CDec(rows.Rows(0)("amount")))
        Assert.Equal(CInt(paynote), CInt(rows.Rows(1)("paynote_id")))
        Assert.Equal("Bancomer", CStr(rows.Rows(1)("bank_name")))
        Assert.Equal(UserId, CInt(rows.Rows(1)("user_id")))

        ' Searching again reloads the row, whose status name is now "Pagada".
        ap.Button3.PerformClick()
        Assert.Equal("Pagada", ap.DataGridView1.Rows(0).Cells("accounts_payable_status_name").Value)

        'a date range that ends today takes in the invoice created today after midnight
        ap.DateTimePicker1.Value = Today.AddDays(-2)
        ap.DateTimePicker2.Value = Today
        ap.chb_FilterByDate.Checked = True
        ap.Button3.PerformClick()
        Assert.Equal(1, ap.DataGridView1.Rows.Count)
        ap.chb_FilterByDate.Checked = False
    End Sub

    <Fact>
    Public Sub PaymentOfZeroIsRefused()
        TestSupport.Reset()
        Dim nbr = NewInvoice(NewPayNote(), 500D)
        Dim apId = Scalar("SELECT ap_id FROM accounts_payable WHERE invoice_nbr = @p0", nbr)
        Dim po = Forms.AccountingPoPayments
        po.InvoiceNbrTXT.Text = nbr
        po.Ap_IdTxt.Text = apId
        po.Show()
        Pump()
        Pay("0")
        po.NewPaymentBTN.PerformClick()
        Assert.Contains("No puede registrar un pago en cero", TestSupport.Messages)
        ' COUNT(*) comes back as a Long, hence 0L. No payment row and a status still at 1 mean
        ' nothing was written.
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM paynote_payment WHERE ap_id = @p0", apId))
        Assert.Equal(1, CInt(Scalar("SELECT current_status_id FROM accounts_payable WHERE ap_id = @p0", apId)))
    End Sub

    <Fact>
    Public Sub AdvanceIsCreatedListedAndReopened()
        ' The menu item opens the advance list. Its create button opens the dialog that the
        ' watcher fills with a 5000 advance.
        Main.AnticiposToolStripMenuItem.PerformClick()
        Dim list = Forms.AccountingAdvanceSupplierList
        WhenShown(Of AccountingAdvanceSupplier)(Sub(f)
                                                     f.SupplierIdCBX.SelectedValue = SupplierId
                                                     f.AmountTXT.Text = "5000"
                                                     f.SaveBTN.PerformClick()
                                                 End Sub)
        list.CreateAdvanceSupplierBTN.PerformClick()
        Dim advanceId = Scalar("SELECT advance_supplier_id FROM advance_supplier WHERE supplier_id = @p0 AND amount = 5000 AND user_id = @p1", SupplierId, UserId)
        Assert.NotNull(advanceId)
        ' A 1200 payment tied to the advance is written directly, so the list shows 5000 - 1200 =
        ' 3800 still to apply.
        Exec("INSERT INTO paynote_payment (paynote_id, advance_supplier_id, amount, user_id, date_created) VALUES (@p0, @p1, 1200, @p2, NOW())", NewPayNote(), advanceId, UserId)

        list.SupplierIdCBX.SelectedValue = SupplierId
        list.SearchBTN.PerformClick()
        Assert.Equal(1, list.DataGridView1.Rows.Count)
        Assert.Equal(3800D, CDec(list.DataGridView1.Rows(0).Cells("rest").Value))

        ' Double-clicking the first column reopens the advance with its supplier, its total, the
        ' tied 1200 and the 3800 rest.
        DoubleClickCell(list, list.DataGridView1, 0)
        Dim adv = Forms.AccountingAdvanceSupplierForm
        Assert.True(adv.Visible)
        Assert.Equal(advanceId.ToString, adv.AdvanceIdTXT.Text)
        Assert.Equal(SupplierName, adv.SupplierTXT.Text)
        Assert.Equal("5,000.00", adv.AmountTXT.Text)
        Assert.Equal("1,200.00", adv.TiedTXT.Text)
        Assert.Equal("3,800.00", adv.RestTXT.Text)
    End Sub

    ' Creates a credit note through the menu's form and returns its folio.
    Private Function CreateCreditNote() As String
        ' The folio is predicted before saving as "NC" plus the next id; with an empty table MAX
        ' gives 0 and the folio is "NC1". The lookups by invoice_credit_note rely on the form
        ' giving the note this folio.
        Dim folio = "NC" & (CInt(Scalar("SELECT IFNULL(MAX(id), 0) FROM credit_note")) + 1)
        WhenShown(Of AccountingCreditNote)(Sub(f)
                                                f.SupplierIdCBX.SelectedValue = SupplierId
                                                f.AmountTXT.Text = "150"
                                                ' Relation type 1 is the one the completion dialog
                                                ' is expected to show as "Descuento".
                                                f.TypeRelCBX.SelectedValue = 1
                                                f.SaveCreditNoteBTN.PerformClick()
                                            End Sub)
        ' The watcher is armed above, so the dialog this click opens gets filled and saved.
        Main.NotaDeCreditoToolStripMenuItem.PerformClick()
        Return folio
    End Function

    ' The supplier and type the completion dialog showed.
    Private Shown As String

    ' Completes the note with a PDF and an XML (Serie "NC", Folio xmlFolio) through a double-click on its row
    ' in the menu's "Cuentas por Pagar" list, which opens it with Label4 "1" and its folio.
    Private Function CompleteCreditNote(folio As String, xmlFolio As String) As Integer
        ' A fresh temp folder for each call keeps one test's PDF and XML apart from another's.
        Dim dir = Path.Combine(Path.GetTempPath(), Unique("nc"))
        Directory.CreateDirectory(dir)
        ' This is a minimal file whose first bytes, "%PDF", are what the stored copy is checked
        ' against.
        File.WriteAllText(Path.Combine(dir, "nota.pdf"), "%PDF-1.4" & vbLf & "%" & folio & vbLf & "%%EOF")
        ' This is a credit-note XML (TipoDeComprobante "E") with Serie "NC" and Folio xmlFolio, so
        ' the caller chooses whether it matches the note's folio.
        File.WriteAllText(Path.Combine(dir, "nota.xml"), "<?xml version=""1.0"" encoding=""UTF-8""?>" &
                          "<cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" Version=""4.0"" Serie=""NC"" Folio=""" & xmlFolio & """ Total=""150.00"" TipoDeComprobante=""E""/>")
        Main.FacturasProveedorToolStripMenuItem.PerformClick()
        Dim list = Forms.AccountingInvoiceList
        ' The dialog's supplier and relation type are recorded into Shown, and then the files are
        ' saved. CloseBTN is pressed only if the save left the dialog open.
        WhenShown(Of AccountingCreditNote)(Sub(f)
                                                Shown = f.SupplierIdCBX.Text & " / " & f.TypeRelCBX.Text
                                                f.InvoicePDFPathTXT.Text = Path.Combine(dir, "nota.pdf")
                                                f.InvoiceXMLPathTXT.Text = Path.Combine(dir, "nota.xml")
                                                f.SaveCreditNoteBTN.PerformClick()
                                                If Not f.IsDisposed Then f.CloseBTN.PerformClick()
                                            End Sub)
        ' The watcher is armed first because this double-click opens the completion dialog, which
        ' holds the test thread.
        DoubleClickCell(list, list.DataGridView1, 0, ListRow(folio))
        Return CInt(Scalar("SELECT id FROM credit_note WHERE invoice_credit_note = @p0", folio))
    End Function

    Private Function ListRow(folio As String) As Integer
        ' Single fails when no row or more than one row carries the folio, so a duplicate folio
        ' surfaces here.
        Return Forms.AccountingInvoiceList.DataGridView1.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Folio").Value) = folio).Index
    End Function

    <Fact>
    Public Sub CreditNoteIsCreatedAndCompletedWithPdfAndXml()
        TestSupport.Reset()
        Dim folio = CreateCreditNote()
        Assert.Contains("Nota de credito guardada", TestSupport.Messages)
        Dim note = Table("SELECT id, status_credit_note, supplier_id, amount FROM credit_note WHERE invoice_credit_note = @p0", folio)
        Assert.Equal(1, note.Rows.Count)
        ' A newly saved note has status 1; completing it with matching files moves it to 2.
        Assert.Equal(1, CInt(note.Rows(0)("status_credit_note")))
        Assert.Equal(SupplierId, CInt(note.Rows(0)("supplier_id")))

        ' Substring(2) drops the "NC" prefix, so "NC7" gives "7", and the Serie plus the Folio in
        ' the XML spell the note's folio.
        Dim id = CompleteCreditNote(folio, folio.Substring(2))
        Assert.Equal(SupplierName & " / Descuento", Shown)
        Assert.Contains("Nota de credito modificada", TestSupport.Messages)
        Assert.Equal(2, CInt(Scalar("SELECT status_credit_note FROM credit_note WHERE id = @p0", id)))
        Dim grid = Forms.AccountingInvoiceList.DataGridView1
        Assert.Equal(SupplierName, grid.Rows(ListRow(folio)).Cells("Proveedor").Value)
        Assert.Equal(2, CInt(grid.Rows(ListRow(folio)).Cells("Estatus").Value))
        ' document_type 2 selects the credit note's files. The test expects the PDF row first and
        ' the XML second under ORDER BY ext_type.
        Dim docs = Table("SELECT ext_type, document_type, document_base64 FROM document_base64 WHERE source_id = @p0 AND document_type = 2 ORDER BY ext_type", id)
        Assert.Equal(2, docs.Rows.Count)
        Assert.StartsWith("%PDF", Text.Encoding.ASCII.GetString(Convert.FromBase64String(docs.Rows(0)("document_base64"))))
        Assert.Contains("Folio=""" & folio.Substring(2) & """", Text.Encoding.UTF8.GetString(Convert.FromBase64String(docs.Rows(1)("document_base64"))))
    End Sub

    <Fact>
    Public Sub CreditNoteWhoseXmlFolioDiffersIsRefused()
        TestSupport.Reset()
        Dim folio = CreateCreditNote()
        ' "999999" differs from the folio, so completion is refused: the status stays 1 and no
        ' file is stored.
        Dim id = CompleteCreditNote(folio, "999999")
        Assert.Contains("No coinciden los folios", TestSupport.Messages)
        Assert.Equal(1, CInt(Scalar("SELECT status_credit_note FROM credit_note WHERE id = @p0", id)))
        Assert.Equal(0L, Scalar("SELECT COUNT(*) FROM document_base64 WHERE source_id = @p0 AND document_type = 2", id))
    End Sub

    <Fact>
    Public Sub CreditNoteWithATextAmountIsRefused()
        TestSupport.Reset()
        Dim thrown As Exception = Nothing
        WhenShown(Of AccountingCreditNote)(Sub(f)
                                                f.SupplierIdCBX.SelectedValue = SupplierId
                                                f.AmountTXT.Text = "ciento cincuenta"
                                                f.TypeRelCBX.SelectedValue = 1
                                                ' The catch keeps an exception from escaping the
                                                ' timer callback. Assert.Null then fails the test on
                                                ' it instead.
                                                Try
                                                    f.SaveCreditNoteBTN.PerformClick()
                                                Catch ex As Exception
                                                    thrown = ex
                                                End Try
                                                ' Closing the dialog lets the menu click below
                                                ' return.
                                                f.CloseBTN.PerformClick()
                                            End Sub)
        Main.NotaDeCreditoToolStripMenuItem.PerformClick()
        Assert.Null(thrown)
        Assert.Contains("Nota de credito en CEROS???", TestSupport.Messages)
    End Sub

    <Fact>
    Public Sub PayNoteIsListedAndOpened()
        ' A new pay-note status with a unique name is created and set on the header, which
        ' NewPayNote leaves NULL.
        Dim statusId = Exec("INSERT INTO paynote_status (status_name) VALUES (@p0)", Unique("Abierta "))
        Dim paynote = NewPayNote()
        Exec("UPDATE paynote_header SET status_id = @p0 WHERE paynote_id = @p1", statusId, paynote)
        NewInvoice(paynote, 1000D)
        ' Two invoices of 1000 and 500 on the same note give the 1,500.00 total and the two rows
        ' checked after opening it.
        NewInvoice(paynote, 500D)
        Main.NotaDePagoToolStripMenuItem.PerformClick()
        Dim list = Forms.AccountingPayNotesList
        list.CBSupplier_id.SelectedValue = SupplierId
        list.Button3.PerformClick()
        Assert.Equal(1, list.DataGridView1.Rows.Count)

        ' Double-clicking column 1 of the only row opens that pay note's form.
        DoubleClickCell(list, list.DataGridView1, 1)
        Dim pn = Forms.AccountingPayNotesForm
        Assert.True(pn.Visible)
        Assert.Equal(paynote.ToString, pn.PayNoteIdTxt.Text)
        Assert.Equal(SupplierName, pn.SupplierTXT.Text)
        Assert.Equal("1,500.00", pn.TotalTXT.Text)
        Assert.Equal(2, pn.DataGridView1.Rows.Count)
    End Sub
End Class
