' A single form either creates a credit note or edits an existing one, and Label4 selects the mode
' in both the load and save handlers. In create mode it proposes a folio and fills the supplier
' and type lists, and saving inserts a row with status 1. In edit mode it loads the note whose
' folio is already in InvoiceCreditNoteTXT and keeps its id in InvoiceCreditNoteId. Saving in edit
' mode then needs PDF and XML paths picked with the upload buttons, and the XML's folio must
' match. It stores both files as base64, updates the folio, sets status 2 and refreshes
' AccountingInvoiceList.
Imports MySqlConnector
Imports System.IO

Public Class AccountingCreditNote
    ''' <summary>
    ''' Id of the note being edited, set only by the edit branch of Load and used by every edit-mode
    ''' write; it stays 0 in create mode.
    ''' </summary>
    Dim InvoiceCreditNoteId As Integer = 0

    Private Sub AccountingCreditNote_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' "0" means create; any other value means edit, and InvoiceCreditNoteTXT must already hold
        ' an existing folio before the form loads.
        If Label4.Text = "0" Then
            'Proceso para la creación de Nota de Credito
            Dim myCmd As New MySqlCommand
            ' The proposed folio is the highest id plus one, not a count of rows: if the last id
            ' is 41, the text becomes "NC42".
            myCmd.CommandText = "SELECT id FROM credit_note ORDER BY id DESC LIMIT 1"
            Dim idCredit As Integer = _execScalar(myCmd)

            InvoiceCreditNoteTXT.Text = "NC" & (idCredit + 1).ToString

            ' The UNION adds a placeholder row whose value is 0, which the save handler treats as
            ' "nothing chosen"; ORDER BY 2 sorts all rows by name.
            myCmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija un opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
            Dim myDS As DataSet = _GetDataSet(myCmd, "ds_supplier_list")

            With SupplierIdCBX
                .DataSource = myDS.Tables(0)
                .DisplayMember = "supplier_name"
                .ValueMember = "supplier_id"
                .SelectedIndex = 0
            End With

            myCmd.CommandText = "SELECT 0 as 'credit_note_type_id', '--Elija un opcion--' as 'description' UNION SELECT credit_note_type_id, description FROM credit_note_type ORDER BY 2"
            Dim myDS1 As DataSet = _GetDataSet(myCmd, "ds_supplier_list1")

            With TypeRelCBX
                .DataSource = myDS1.Tables(0)
                .DisplayMember = "description"
                .ValueMember = "credit_note_type_id"
                .SelectedIndex = 0
            End With

            ' Files can only be attached in edit mode, where a stored id exists to link them to.
            UploadPDFBTN.Enabled = False
            UploadXMLBTN.Enabled = False
        Else
            'Proceso para modificar nota de credito
            Dim myCmd As New MySqlCommand
            InvoiceCreditNoteTXT.ReadOnly = False
            ' Rows(0) is read below without a count check, so the folio text must match a stored
            ' note.
            myCmd.CommandText = "SELECT * FROM credit_note WHERE invoice_credit_note = @invoice LIMIT 1"
            myCmd.Parameters.AddWithValue("@invoice", InvoiceCreditNoteTXT.Text)

            Dim myDS As DataSet = _GetDataSet(myCmd, "ds_supplier_list")
            AmountTXT.Text = myDS.Tables(0).Rows(0).Item("amount")
            InvoiceCreditNoteId = myDS.Tables(0).Rows(0).Item("id")
            CommentsTXT.Text = myDS.Tables(0).Rows(0).Item("comments")

            ' Unlike create mode, there is no active filter here, so a note whose supplier is now
            ' inactive still shows that supplier.
            myCmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija un opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier"
            Dim myDS21 As DataSet = _GetDataSet(myCmd, "ds_supplier_list1")

            With SupplierIdCBX
                .DataSource = myDS21.Tables(0)
                .DisplayMember = "supplier_name"
                .ValueMember = "supplier_id"
                ' Selecting by value picks the stored supplier row; the placeholder stays unused
                ' unless the stored value is 0.
                .SelectedValue = myDS.Tables(0).Rows(0).Item("supplier_id")
            End With

            myCmd.CommandText = "SELECT 0 as 'credit_note_type_id', '--Elija un opcion--' as 'description' UNION SELECT credit_note_type_id, description FROM credit_note_type"
            Dim myDS2 As DataSet = _GetDataSet(myCmd, "ds_supplier_list2")

            With TypeRelCBX
                .DataSource = myDS2.Tables(0)
                .DisplayMember = "description"
                .ValueMember = "credit_note_type_id"
                .SelectedValue = myDS.Tables(0).Rows(0).Item("credit_note_type_id")
            End With
        End If
    End Sub

    Private Sub SaveCreditNoteBTN_Click(sender As Object, e As EventArgs) Handles SaveCreditNoteBTN.Click

        If Label4.Text = "0" Then
            'Inicio del proceso para guardar Nota de Credito
            Dim myConn As New MySqlCommand
            ' An empty or non-numeric amount becomes 0 so the check below rejects it.
            Dim amount As Decimal = If(IsNumeric(AmountTXT.Text), CDec(AmountTXT.Text), 0D)

            ' The checks run in this order, and only the first failing one shows its message;
            ' nothing is written unless all pass.
            If InvoiceCreditNoteTXT.Text = "" Then
                MsgBox("Asignar FOLIO a nota de credito", 16, "Aviso")
            ElseIf SupplierIdCBX.SelectedValue.ToString = "0" Then
                MsgBox("No puedes guardar la nota de credito sin asignarle un proveedor", 16, "Aviso")
            ElseIf AmountTXT.Text = "" Or amount <= 0 Then
                MsgBox("Nota de credito en CEROS???", 16, "Aviso")
            ElseIf TypeRelCBX.SelectedValue.ToString = "0" Then
                MsgBox("Favor de asignarle un tipo de relacion", 16, "Aviso")
            Else
                ' New notes start with status 1; the edit path later sets status 2 once files are
                ' attached. Both date columns get the same NOW().
                myConn.CommandText = "INSERT INTO credit_note(invoice_credit_note, status_credit_note, supplier_id, amount, credit_note_type_id, comments, date_created, date_created_real)
                                 VALUES
                                 (@invoice, '1', @supplier, @amount, @type, @comments, NOW(), NOW());"
                myConn.Parameters.AddWithValue("@invoice", InvoiceCreditNoteTXT.Text)
                myConn.Parameters.AddWithValue("@supplier", SupplierIdCBX.SelectedValue.ToString)
                myConn.Parameters.AddWithValue("@amount", AmountTXT.Text)
                myConn.Parameters.AddWithValue("@type", TypeRelCBX.SelectedValue.ToString)
                myConn.Parameters.AddWithValue("@comments", CommentsTXT.Text)

                _InsertUpdateData(myConn)
                ' The form closes before the confirmation appears.
                Dispose()
                MsgBox("Nota de credito guardada", 64, "Aviso")
            End If
        Else
            'Inicio de proceso para modificado de Nota de Credito
            Dim myCmd As New MySqlCommand
            Dim pdfbase64, xmlbase64, pathPDF, pathXML As String

            pathPDF = InvoicePDFPathTXT.Text
            pathXML = InvoiceXMLPathTXT.Text

            ' If either path is empty, only a warning is shown and nothing is written.
            If String.IsNullOrEmpty(pathXML) Or String.IsNullOrEmpty(pathPDF) Then
                MsgBox("Te recomendamos cargar los archivos .pdf y .xml", 16, "Aviso")
            Else
                ' The folio check runs before any write, so a mismatch leaves the database
                ' untouched.
                If Not _ValidateInvoice(pathXML) Then
                    MsgBox("No coinciden los folios", 16, "Aviso")
                    Exit Sub
                End If
                ' Both updates target the row loaded on open through InvoiceCreditNoteId, not the
                ' folio typed in the box.
                myCmd.CommandText = "UPDATE credit_note SET invoice_credit_note = @invoice WHERE id = '" & InvoiceCreditNoteId & "'"
                myCmd.Parameters.AddWithValue("@invoice", InvoiceCreditNoteTXT.Text)

                Dim fStreamPDF As New FileStream(pathPDF, FileMode.Open)
                Dim fStreamXML As New FileStream(pathXML, FileMode.Open)

                ' VB array bounds are upper indices, so a 10-byte file gives an array indexed 0 to
                ' 9.
                Dim byteDataPDF(fStreamPDF.Length - 1) As Byte
                Dim byteDataXML(fStreamXML.Length - 1) As Byte

                fStreamPDF.Read(byteDataPDF, 0, fStreamPDF.Length)
                fStreamPDF.Close()

                fStreamXML.Read(byteDataXML, 0, fStreamXML.Length)
                fStreamXML.Close()

                pdfbase64 = Convert.ToBase64String(byteDataPDF)
                xmlbase64 = Convert.ToBase64String(byteDataXML)

                ' Order of writes: both documents first, then the folio update, then status 2. The
                ' @invoice parameter stays attached to myCmd for the second statement, which does
                ' not use it.
                _InsertPDFXMLBase64(pdfbase64, xmlbase64)
                _InsertUpdateData(myCmd)
                myCmd.CommandText = "UPDATE credit_note SET status_credit_note = 2 WHERE id = '" & InvoiceCreditNoteId & "'"
                _InsertUpdateData(myCmd)

                ' Refreshes the credit note search on the list form so it shows the new status.
                AccountingInvoiceList._SearchCredit()

                Dispose()
                MsgBox("Nota de credito modificada", 64, "Aviso")

            End If
        End If

    End Sub

    Private Sub UploadPDFBTN_Click(sender As Object, e As EventArgs) Handles UploadPDFBTN.Click

        Dim SFile As String = ""
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        OpenFileDialog1.DefaultExt = "txt"
        OpenFileDialog1.Filter = "Pdf Files|*.pdf"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True

        ' Only the chosen path is kept here; the file itself is read when the note is saved.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SFile = OpenFileDialog1.FileName
            InvoicePDFPathTXT.Text = SFile
        Else

        End If
    End Sub

    Private Sub UploadXMLBTN_Click(sender As Object, e As EventArgs) Handles UploadXMLBTN.Click

        Dim SFile As String = ""
        OpenFileDialog2.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        OpenFileDialog2.DefaultExt = "xml"
        OpenFileDialog2.Filter = "XML Files|*.xml"
        OpenFileDialog2.FilterIndex = 2
        OpenFileDialog2.RestoreDirectory = True

        ' Same as the PDF picker; the path is read on save and passed to _ValidateInvoice.
        If OpenFileDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SFile = OpenFileDialog2.FileName
            InvoiceXMLPathTXT.Text = SFile
        Else

        End If
    End Sub
    ''' <summary>
    ''' Returns True when the XML's Serie and Folio, joined, equal the folio box exactly, case
    ''' included. For example Serie "NC" and Folio "42" give "NC42". If several Comprobante elements
    ''' exist the last one wins. If none exist, both parts stay empty and the result is compared as
    ''' an empty string.
    ''' </summary>
    Private Function _ValidateInvoice(xmlpath) As Boolean
        Dim doc As New Xml.XmlDocument
        Dim node As Xml.XmlNodeList
        Dim serieIN As String = ""
        Dim FolioIN As String = ""

        ' With no resolver, loading does not fetch external entities or DTDs referenced by the
        ' file.
        doc.XmlResolver = Nothing
        doc.Load(xmlpath)
        node = doc.GetElementsByTagName("cfdi:Comprobante")

        For Each e As Xml.XmlElement In node
            serieIN = e.GetAttribute("Serie")
            FolioIN = e.GetAttribute("Folio")
        Next

        Dim folioAJuntar As String = serieIN & FolioIN

        If folioAJuntar = InvoiceCreditNoteTXT.Text Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes two rows per note, with ext_type 1 for the PDF and 2 for the XML. Both rows use
    ''' document_type 2 and take the note id as source_id.
    ''' </summary>
    Private Sub _InsertPDFXMLBase64(pdfbase64, xmlbase64)
        Dim myConn As New MySqlCommand
        Dim myConn1 As New MySqlCommand

        Dim creditId As String
        creditId = CStr(InvoiceCreditNoteId)

        myConn1.CommandText = "INSERT INTO document_base64(document_base64, ext_type, document_type, source_id) 
                             VALUES
                             ('" & pdfbase64 & "', '1', '2','" & creditId & "')"
        _InsertUpdateData(myConn1)

        myConn1.CommandText = "INSERT INTO document_base64(document_base64, ext_type, document_type, source_id) 
                             VALUES
                             ('" & xmlbase64 & "', '2', '2','" & creditId & "')"
        _InsertUpdateData(myConn1)

    End Sub

    ''' <summary>
    ''' Closes without saving; nothing is written by this button.
    ''' </summary>
    Private Sub CloseBTN_Click(sender As Object, e As EventArgs) Handles CloseBTN.Click
        Dispose()
    End Sub
End Class
