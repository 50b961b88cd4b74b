' Decodes stored base64 shipping labels (guias) for a sale order, merges them into one PDF and
' returns that PDF as base64, plus thin wrappers over clsPDF label conversion. Data flows from the
' sale_order_tracking_number table into per-label files named <sale_order_id>_<I>.pdf under
' C:\MerchantExportCBT\guias, then into a merged <sale_order_id>.pdf that is read back and
' encoded. The write loop must run before the merge, because the merge reopens those files by
' index. Option Compare Text makes the carrier-name comparisons case-insensitive, so "ESTAFETA"
' and "Estafeta" match the same values.
Option Compare Text

Imports System.IO
Imports FenroVan.ModelMain

Partial Module ModelWarehouse

    ''' <summary>
    ''' Estafeta labels are first passed through ConviertePDFEditable and the reassigned value goes
    ''' to Base64Converter; other carriers go straight to Base64Converter with unchanged arguments.
    ''' </summary>
    Public Function _base64converter(ByVal string_b64 As Object, ByVal sale_order_id As Object, ByVal product_id As Object,
      ByVal seller_sku As Object, ByVal quantity As Object, ByVal carrier_name As Object, ByVal customer_id As Object,
      ByVal reference_order_number As Object) As String

        Dim clsPDF As New MerchantBLLWPF.Modelos.clsPDF
        If CStr(carrier_name) <> "ESTAFETA" Then

            Return clsPDF.Base64Converter(string_b64, sale_order_id, product_id, seller_sku, quantity, carrier_name, customer_id, reference_order_number)
        Else
            string_b64 = clsPDF.ConviertePDFEditable(string_b64)
            Return clsPDF.Base64Converter(string_b64, sale_order_id, product_id, seller_sku, quantity, carrier_name, customer_id, reference_order_number)

        End If

    End Function

    ''' <summary>
    ''' Both branches make the same Base64ConverterZPL call, so the result does not depend on the
    ''' carrier check.
    ''' </summary>
    Public Function _base64converterZPL(ByVal string_b64 As Object, ByVal sale_order_id As Object, ByVal product_id As Object,
      ByVal seller_sku As Object, ByVal quantity As Object, ByVal carrier_name As Object, ByVal customer_id As Object,
      ByVal reference_order_number As Object) As String

        Dim clsPDF As New MerchantBLLWPF.Modelos.clsPDF
        If CStr(carrier_name) <> "ESTAFETA" Then

            Return clsPDF.Base64ConverterZPL(string_b64, sale_order_id, product_id, seller_sku, quantity, carrier_name, customer_id, reference_order_number)
        Else
            Return clsPDF.Base64ConverterZPL(string_b64, sale_order_id, product_id, seller_sku, quantity, carrier_name, customer_id, reference_order_number)

        End If

    End Function


#Region "Descarga Etiqueta"

    Public Function _mergeTrackingLabelBase4(ByVal sale_order_id As Object, ByVal limit As Object, ByVal type As Object, ByVal carrier_name As Object) As String

        Dim command As New MySqlConnector.MySqlCommand

        ' A type of 1 selects label_type 1 and any other value selects label_type 3; rows come
        ' newest first and are capped at limit.
        If type = 1 Then
            command.CommandText = "SELECT * FROM sale_order_tracking_number WHERE sale_order_id = @sale_order_id AND tracking_number is not null AND label_type = 1 ORDER BY date_created desc LIMIT @limit;"
        Else
            command.CommandText = "SELECT * FROM sale_order_tracking_number WHERE sale_order_id = @sale_order_id AND tracking_number is not null AND label_type = 3 ORDER BY date_created desc LIMIT @limit;"
        End If
        command.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        ' CInt throws here if limit cannot be converted, before any query runs.
        command.Parameters.AddWithValue("@limit", CInt(limit))
        Dim ds = _GetDataSet(command, "label_ds")

        Dim count As Integer = ds.Tables(0).Rows.Count

        If count > 0 Then

            Dim pdfDoc As New PdfEdit.Pdf.PdfDocument
            Dim pdfDoc2 As New PdfEdit.Pdf.PdfDocument

            Dim filename
            Dim pathpdf = "C:\MerchantExportCBT\guias"
            Dim coleccion As New List(Of String)

            'Parte para guardar PDF convertidos a Base64 al DRIVE C
            For I = 0 To ds.Tables(0).Rows.Count - 1
                ' Non-Estafeta rows are decoded and written to disk for page merging, while
                ' Estafeta rows stay as base64 strings in coleccion for CreateMergedPDF.
                If CStr(carrier_name) <> "Estafeta" Then
                    filename = sale_order_id & "_" & I & ".pdf"
                    ' This decode sits outside the Try, so invalid base64 raises an exception to
                    ' the caller instead of returning "0".
                    Dim bytes As Byte() = Convert.FromBase64String(ds.Tables(0).Rows(I).Item("tracking_base64"))

                    If Not Directory.Exists(pathpdf) Then
                        Directory.CreateDirectory(pathpdf)
                    End If

                    File.WriteAllBytes(pathpdf & "\" & filename, bytes)
                Else
                    coleccion.Add(ds.Tables(0).Rows(I).Item("tracking_base64"))
                End If

            Next
            'Parte para realiar el merge del archivo y convertirlo a Base64 y generar el codigo de barras
            Dim pdf_position As Integer = 1
            ' pdf_position starts at 1 and grows after each appended file; with three rows, a
            ' failure opening file _2 reports position 2.
            Try
                filename = sale_order_id & "_" & "0.pdf"
                Dim clsPDF As New MerchantBLLWPF.Modelos.clsPDF
                If CStr(carrier_name) <> "Estafeta" Then
                    ' The first label, opened in Modify mode, becomes the base document; the
                    ' remaining files are opened in Import mode so their pages can be copied into
                    ' it.
                    pdfDoc = PdfEdit.Pdf.IO.PdfReader.Open(pathpdf & "\" & filename, PdfEdit.Pdf.IO.PdfDocumentOpenMode.Modify)

                    For I = 1 To ds.Tables(0).Rows.Count - 1
                        filename = sale_order_id & "_" & I & ".pdf"
                        pdfDoc2 = PdfEdit.Pdf.IO.PdfReader.Open(pathpdf & "\" & filename, PdfEdit.Pdf.IO.PdfDocumentOpenMode.Import)
                        ' Every page of each later label is appended, unlike the warranty variant,
                        ' which takes only the first page.
                        For Each page In pdfDoc2.Pages
                            Dim page_temp As PdfEdit.Pdf.PdfPage = pdfDoc.AddPage(page)
                        Next
                        pdf_position = pdf_position + 1
                    Next
                    pdfDoc.SetLicenseInfo("companyName", "licenseKey")
                    pdfDoc.Save(pathpdf & "\" & sale_order_id & ".pdf")

                Else
                    ' Estafeta labels are merged from the in-memory base64 strings into the same
                    ' output path, so the read-back below works for both branches.
                    clsPDF.CreateMergedPDF(pathpdf & "\" & sale_order_id & ".pdf", coleccion.ToArray, carrier_name)

                End If

                Dim base64_string As String = Convert.ToBase64String(File.ReadAllBytes(pathpdf & "\" & sale_order_id & ".pdf"))

                ' The barcode step reads the user ID from MDIParent1's label, so that form must be
                ' loaded when this runs.
                clsPDF.LeeCodigoBarrasDePDF(base64_string, sale_order_id, MDIParent1.UserID_lbl.Text)
                Return base64_string

            Catch ex As Exception
                ' Any failure in merging, saving, reading back or barcode reading shows this
                ' message and returns "0".
                MsgBox("La guia en la posicion: " & pdf_position & " esta erronea", MsgBoxStyle.Information, "Aviso")
                Return "0"
            End Try
        Else
            ' An empty result also returns "0", so the return value alone does not tell callers
            ' whether labels were missing or the merge failed.
            Return "0"
        End If

    End Function


    ''' <summary>
    ''' Warranty variant: it applies no label_type filter and no carrier branch, writes every row to
    ''' disk, appends only the first page of each later file, and skips the barcode step.
    ''' </summary>
    Public Function _mergeWarrantyTrackingLabelBase4(ByVal sale_order_id As Object, ByVal limit As Object) As String

        Dim command As New MySqlConnector.MySqlCommand

        command.CommandText = "SELECT * FROM sale_order_tracking_number WHERE sale_order_id = @sale_order_id AND tracking_number is not null ORDER BY date_created desc LIMIT @limit;"
        command.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        command.Parameters.AddWithValue("@limit", CInt(limit))
        Dim ds = _GetDataSet(command, "label_ds")

        Dim count As Integer = ds.Tables(0).Rows.Count

        If count > 0 Then

            Dim pdfDoc As New PdfEdit.Pdf.PdfDocument
            Dim pdfDoc2 As New PdfEdit.Pdf.PdfDocument
            Dim pdfDoc3 As New PdfEdit.Pdf.PdfDocument

            Dim filename
            Dim pathpdf = "C:\MerchantExportCBT\guias"

            For I = 0 To ds.Tables(0).Rows.Count - 1
                filename = sale_order_id & "_" & I & ".pdf"
                Dim bytes As Byte() = Convert.FromBase64String(ds.Tables(0).Rows(I).Item("tracking_base64"))

                If Not Directory.Exists(pathpdf) Then
                    Directory.CreateDirectory(pathpdf)
                End If

                ' FileMode.Create truncates any existing file with the same name from an earlier
                ' run.
                Dim fs As New FileStream(pathpdf & "\" & filename, FileMode.Create)
                fs.Write(bytes, 0, bytes.Length)
                fs.Close()
            Next

            Dim pdf_position As Integer = 1
            Try
                filename = sale_order_id & "_" & "0.pdf"
                pdfDoc = PdfEdit.Pdf.IO.PdfReader.Open(pathpdf & "\" & filename, PdfEdit.Pdf.IO.PdfDocumentOpenMode.Modify)

                For I = 1 To ds.Tables(0).Rows.Count - 1
                    filename = sale_order_id & "_" & I & ".pdf"
                    pdfDoc2 = PdfEdit.Pdf.IO.PdfReader.Open(pathpdf & "\" & filename, PdfEdit.Pdf.IO.PdfDocumentOpenMode.Import)
                    ' Only page 0 of each additional label is copied into the base document.
                    Dim page As PdfEdit.Pdf.PdfPage = pdfDoc.AddPage(pdfDoc2.Pages(0))
                    pdf_position = pdf_position + 1
                Next

                pdfDoc.SetLicenseInfo("companyName", "licenseKey")
                pdfDoc.Save(pathpdf & "\" & sale_order_id & ".pdf")

                Dim fs As New FileStream(pathpdf & "\" & sale_order_id & ".pdf", FileMode.Open)
                ' A VB upper bound of Length - 1 gives a buffer of exactly fs.Length bytes, enough
                ' to hold the whole merged file.
                Dim buffer(fs.Length - 1) As Byte
                fs.Read(buffer, 0, fs.Length)
                fs.Close()
                Dim base64_string As String = Convert.ToBase64String(buffer)
                Return base64_string
            Catch ex As Exception
                MsgBox("La guia en la posicion: " & pdf_position & " esta erronea", MsgBoxStyle.Information, "Aviso")
                ' Failures show the same position message and return "0", matching
                ' _mergeTrackingLabelBase4.
                Return "0"
            End Try
        Else
            Return "0"
        End If

    End Function

#End Region

End Module
