' Each function here gets a shipping label for one sale order, either from an HTTP endpoint whose
' URL is read from m_configuration through _execScalar or from a helper in Modelos. It writes the
' label to C:\MerchantExportCBT\guias\<sale_order_id>.pdf and returns it as Base64, with "0"
' meaning failure. Some variants stamp the order id, product, seller SKU and quantity onto every
' page, and most insert the result into sale_order_tracking_number through _InsertUpdateData.
' Failures in several variants add a row to WarehouseDeliveryOrderListLog.DataGridView1. Every
' call for the same sale_order_id reuses one file path, so each call overwrites the last.
Option Compare Text
Imports System.IO
Imports MerchantBLLWPF
Imports MySqlConnector
Partial Module ModelWarehouse

#Region "DownloadLabels"
    ''-------------------------------------------NEW LABELS---------------------------
    Public Function _downloadB64_LNLabel_BETA(sale_order_id, shippment_id, reference_order_number, product_id, seller_sku, quantity) As String
        ' Downloads the label by shipment id and reference number, stamps the order details onto
        ' each page, saves the PDF and stores its Base64. If any step after the folder check
        ' throws, the Catch stores whatever bytes are then on disk.
        Dim _strB64 As String
        Dim URL_B As String
        Dim URLLabels As New MySqlCommand
        ' The endpoint is read before the Try, so a failed lookup reaches the caller instead of
        ' the Catch fallback.
        URLLabels.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_LN_GETLABEL';"
        Dim _strURL As String = _execScalar(URLLabels)

        Dim _strPath As String
        Dim _strSO As String

        ' The folder is created on demand; an existing file for this sale order is overwritten by
        ' DownloadFile.
        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"

        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try

            URL_B = _strURL & "?shippment_id=" & shippment_id & "&reference_order_number=" & reference_order_number

            Dim WC As New Net.WebClient
            WC.DownloadFile(URL_B, _strPath & "\" & _strSO)


            ' The file just downloaded is reopened as a PDF; content that cannot be parsed throws
            ' here and control goes to the Catch, which keeps the unstamped download.
            Dim Document As New PdfEdit.Pdf.PdfDocument()
            Document = PdfEdit.Pdf.IO.PdfReader.Open(_strPath & "\" & _strSO)
            Dim r As Integer

            ' Create an XFont object
            Dim font As New PdfEdit.Drawing.XFont("Arial", 9)

            ' Loop over pages in the document
            For Each currPage As PdfEdit.Pdf.PdfPage In Document.Pages

                ' Create a graphics object to draw on the current page
                Dim gfx As PdfEdit.Drawing.XGraphics = PdfEdit.Drawing.XGraphics.FromPdfPage(currPage)

                ' Draw a string
                Dim tAncho As Object = currPage.Width.Point
                Dim tAlto As Object = currPage.Height.Point

                ' The text column depends on page width: a 842-point-wide page gives r = 842 - 470
                ' = 372, a 612-point page gives r = 612 - 150 = 462. The late-bound Object
                ' subtraction is rounded into the Integer r.
                If tAncho > 800 Then
                    r = tAncho - 470
                Else
                    r = tAncho - 150
                End If

                ' The four lines are stacked 10 points apart at y = 290, 300, 310 and 320, all at
                ' the same x.
                gfx.DrawString("SO: " & sale_order_id,
                                  font,
                                  PdfEdit.Drawing.XBrushes.Black,
                                  New Point(r, 290))

                gfx.DrawString("SKU: " & product_id,
                                  font,
                                  PdfEdit.Drawing.XBrushes.Black,
                                  New Point(r, 300))

                gfx.DrawString(seller_sku,
                                font,
                                PdfEdit.Drawing.XBrushes.Black,
                                New Point(r, 310))

                gfx.DrawString("QTY: " & quantity,
                                font,
                                PdfEdit.Drawing.XBrushes.Black,
                                New Point(r, 320))
                ' Each page's graphics object is released before the next page is drawn and before
                ' Save.
                gfx.Dispose()
            Next currPage


            Document.SetLicenseInfo("companyName", "licenseKey")
            ' Saving over the downloaded file means the Base64 read next includes the stamped
            ' text.
            Document.Save(_strPath & "\" & _strSO)

            Dim base64String As String = Convert.ToBase64String(System.IO.File.ReadAllBytes(_strPath & "\" & _strSO))

            ' The command object is reused after the SELECT, so its text is replaced and its
            ' parameters are cleared before the insert.
            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", base64String)
            _InsertUpdateData(URLLabels)

            _strB64 = base64String

        Catch ex As Exception
            ' This fallback runs after a failure anywhere in the Try, including the insert, and
            ' reads the file as it stands. If the file does not exist, FileStream throws and that
            ' exception reaches the caller.
            Dim fs As New IO.FileStream(_strPath & "\" & _strSO, IO.FileMode.Open)
            Dim aBuffer() As Byte
            ' The upper bound is Length - 1, so the array holds exactly Length bytes; a
            ' zero-length file gives an empty array and an empty Base64 string.
            ReDim aBuffer(fs.Length - 1)
            fs.Read(aBuffer, 0, fs.Length)
            fs.Close()
            Dim NewBase64String As String = Convert.ToBase64String(aBuffer)

            ' Fewer than 10 Base64 characters (at most 6 bytes) is treated as no label: it is
            ' logged and nothing is stored.
            If Len(NewBase64String) < 10 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 vacio"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", NewBase64String)
            _InsertUpdateData(URLLabels)

            _strB64 = NewBase64String
        End Try

        Return _strB64
    End Function


    ''' <summary>
    ''' Downloads the label, then calls the confirm-shipping endpoint, stamps the order details onto
    ''' the label and stores its Base64. Any exception is logged to the grid and returns "0" without
    ''' storing anything.
    ''' </summary>
    Public Function _downloadB64_WMLabel_BETA(sale_order_id, reference_order_number, product_id, seller_sku, quantity) As String
        Dim _strB64 As String
        Dim URL_B As String
        Dim URLLabels As New MySqlCommand

        Dim _strPath As String
        Dim _strSO As String

        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"

        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try

            URLLabels.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_WM_GETLABEL';"
            Dim _strURL As String = _execScalar(URLLabels)

            ' The reference number gets a fixed "-A" suffix, so reference 12345 requests
            ' order_id=12345-A. The confirm call below uses the same id.
            URL_B = _strURL & "?order_id=" & reference_order_number & "-A"
            Dim WC As New Net.WebClient
            WC.DownloadFile(URL_B, _strPath & "\" & _strSO)


            ' Confirmation runs only after the label download succeeded. Its response goes to a
            ' separate "<sale_order_id>.pdf.xx" file so the label file is not overwritten.
            URLLabels.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_WM_CONFIRMSHIPPING';"
            _strURL = _execScalar(URLLabels)

            URL_B = _strURL & "?order_id=" & reference_order_number & "-A"
            WC.DownloadFile(URL_B, _strPath & "\" & _strSO & ".xx")

            Dim Document As New PdfEdit.Pdf.PdfDocument()
            Document = PdfEdit.Pdf.IO.PdfReader.Open(_strPath & "\" & _strSO)
            Dim r, t As Integer

            ' Create an XFont object
            Dim font As New PdfEdit.Drawing.XFont("Arial", 9)

            ' Loop over pages in the document
            For Each currPage As PdfEdit.Pdf.PdfPage In Document.Pages

                ' Create a graphics object to draw on the current page
                Dim gfx As PdfEdit.Drawing.XGraphics = PdfEdit.Drawing.XGraphics.FromPdfPage(currPage)

                ' Draw a string
                Dim tAncho As Object = currPage.Width.Point
                Dim tAlto As Object = currPage.Height.Point

                ' For a 842-point-wide page r = 842 - 710 = 132; for a 612-point page r = 612 -
                ' 240 = 372.
                If tAncho > 790 Then
                    r = tAncho - 710
                Else
                    r = tAncho - 240
                End If

                ' The stamp block starts lower than in the other variant: lines at y = 470, 480,
                ' 490 and 500.
                t = 470

                gfx.DrawString("SO: " & sale_order_id,
                                  font,
                                  PdfEdit.Drawing.XBrushes.Black,
                                  New Point(r, t))

                gfx.DrawString("SKU: " & product_id,
                                  font,
                                  PdfEdit.Drawing.XBrushes.Black,
                                  New Point(r, t + 10))

                gfx.DrawString(seller_sku,
                                font,
                                PdfEdit.Drawing.XBrushes.Black,
                                New Point(r, t + 20))

                gfx.DrawString("QTY: " & quantity,
                                font,
                                PdfEdit.Drawing.XBrushes.Black,
                                New Point(r, t + 30))
                gfx.Dispose()
            Next currPage

            Document.SetLicenseInfo("companyName", "licenseKey")
            Document.Save(_strPath & "\" & _strSO)

            ' The saved, stamped file is read back in full so the stored Base64 matches what is on
            ' disk.
            Dim fs As New IO.FileStream(_strPath & "\" & _strSO, IO.FileMode.Open)
            Dim aBuffer() As Byte
            ReDim aBuffer(fs.Length - 1)
            fs.Read(aBuffer, 0, fs.Length)
            fs.Close()
            Dim NewBase64String As String = Convert.ToBase64String(aBuffer)

            ' 200 Base64 characters is about 150 bytes; anything shorter is logged as corrupt and
            ' not inserted.
            If Len(NewBase64String) < 200 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", NewBase64String)
            _InsertUpdateData(URLLabels)

            _strB64 = NewBase64String

        Catch ex As Exception
            ' Download, confirm, PDF parsing, save and insert failures all end here with a log row
            ' and "0".
            Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto, erro de aPI"}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
            Return "0"
        End Try

        Return _strB64
    End Function

    ''' <summary>
    ''' Downloads the label by tracking number and stores the file unchanged, with no stamping. The
    ''' function has no declared return type, so it returns an Object holding the Base64 string or
    ''' "0".
    ''' </summary>
    Public Function _downloadB64_WMLabel_PANGEA(sale_order_id, reference_order_number, product_id, seller_sku, quantity, tracking_number, shipping_id_number)
        Dim _strB64 As String
        Dim URL_B As String
        Dim URLLabels As New MySqlCommand

        Dim _strPath As String
        Dim _strSO As String

        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"

        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try

            URLLabels.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_WM_PANGEA_GETLABEL';"
            Dim _strURL As String = _execScalar(URLLabels)

            ' Only tracking_number is sent; the endpoint URL gets "?tracking_number=" and the raw
            ' value.
            URL_B = _strURL & "?tracking_number=" & tracking_number

            Dim WC As New Net.WebClient
            WC.DownloadFile(URL_B, _strPath & "\" & _strSO)


            Dim base64String As String = Convert.ToBase64String(System.IO.File.ReadAllBytes(_strPath & "\" & _strSO))

            ' The same 200-character minimum as the other variants rejects short or empty
            ' downloads before the insert.
            If Len(base64String) < 200 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", base64String)
            _InsertUpdateData(URLLabels)

            _strB64 = base64String

        Catch ex As Exception
            ' Failures here return "0" without adding a log row.
            Return "0"
        End Try

        Return _strB64
    End Function


    ''' <summary>
    ''' Gets the label from Modelos.mdlClaro.GetLabel by reference number and customer. It decodes
    ''' the embedded Base64, writes the PDF, then re-reads and stores it. A missing label, a missing
    ''' guia_embarque or any exception returns "0".
    ''' </summary>
    Public Function _downloadB64_CSLabel(sale_order_id As String, reference_order_number As String, product_id As Integer, seller_sku As String, quantity As Integer, carrier_name As String, customer_id As Integer)
        Dim _strB64 As String

        Dim _strPath As String
        Dim _strSO As String
        Dim URLLabels As New MySqlCommand

        Try
            _strPath = "C:\MerchantExportCBT\guias"
            _strSO = sale_order_id & ".pdf"

            Dim Documento As New Modelos.mdlClaro
            Dim xLabel As Modelos.clsGuiaClaro = Documento.GetLabel(reference_order_number, customer_id)

            If xLabel Is Nothing Then
                Return "0"
            End If

            If xLabel.guia_embarque Is Nothing Then
                Return "0"
            End If

            ' guia_embarque may carry a data-URI prefix; the Base64 starts 7 characters after
            ' "base64,". If that marker is absent, IndexOf gives -1 and decoding starts at index
            ' 6.
            Dim bytes As Byte() = Convert.FromBase64String(xLabel.guia_embarque.Substring(xLabel.guia_embarque.IndexOf("base64,") + 7))

            File.WriteAllBytes(Path.Combine(_strPath, _strSO), bytes)

            System.Threading.Thread.Sleep(500)


            ' The Base64 that is stored and returned is rebuilt from the written file, not taken
            ' from the decoded input, so both reflect the bytes on disk.
            Dim NewBase64String As String = Convert.ToBase64String(System.IO.File.ReadAllBytes(Path.Combine(_strPath, _strSO)))


            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", NewBase64String)
            _InsertUpdateData(URLLabels)

            _strB64 = NewBase64String

        Catch ex As Exception
            Return "0"
        End Try

        Return _strB64
    End Function

    ''' <summary>
    ''' Gets a Base64 label from mdlLiverpool.GetLabel and, except for one carrier, passes it
    ''' through clsPDF helpers before writing it to disk. It returns the Base64 of the written file
    ''' or "0". This variant makes no insert into sale_order_tracking_number.
    ''' </summary>
    Public Function _downloadB64_LPLabel_BETA(sale_order_id, reference_order_number, product_id, seller_sku, quantity, carrier_name) As String
        Dim _strB64 As String

        Dim _strPath As String
        Dim _strSO As String
        Dim URLLabels As New MySqlCommand

        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"

        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try
            Dim Guia As New Modelos.mdlLiverpool
            ' xLabel is treated as Base64 text throughout; everything after this point decodes or
            ' converts that string.
            Dim xLabel As String = Guia.GetLabel(reference_order_number, sale_order_id, carrier_name)
            Threading.Thread.Sleep(250)

            Dim PDFHelper As New Modelos.clsPDF

            ' Option Compare Text makes this comparison case-insensitive, so any casing of the
            ' carrier name skips both helper steps and writes the label as received.
            If CStr(carrier_name) = "ESTAFETA" Then

            Else
                ' Se lee y decodifica el PDF 
                Dim PDFHelper2 As New Modelos.clsPDF
                ' The barcode-reading step runs before Base64Converter and receives the current
                ' user id from MDIParent1; its returned string replaces xLabel.
                xLabel = PDFHelper2.LeeCodigoBarrasDePDF(xLabel, sale_order_id, MDIParent1.UserID_lbl.Text)

                ' Adjunta el PDF con la orden de venta en base64.
                xLabel = PDFHelper.Base64Converter(xLabel, sale_order_id, product_id, seller_sku, quantity, carrier_name, 100, reference_order_number)
            End If

            ' The decode throws on text that is not valid Base64, which the outer Catch logs as an
            ' API error.
            Dim bytes As Byte() = Convert.FromBase64String(xLabel)
            File.WriteAllBytes(Path.Combine(_strPath, _strSO), bytes)

            Threading.Thread.Sleep(250)

            Dim NewBase64String As String
            ' A failed read-back is turned into "0" so it fails the length check below and is
            ' logged as corrupt instead of as an API error.
            Try
                NewBase64String = Convert.ToBase64String(System.IO.File.ReadAllBytes(Path.Combine(_strPath, _strSO)))
            Catch ex As Exception
                NewBase64String = "0"
            End Try

            ' The same 200-character minimum, about 150 bytes of file.
            If Len(NewBase64String) < 200 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            _strB64 = NewBase64String

        Catch ex As Exception
            Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto, error de API"}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
            Return "0"
        End Try

        Return _strB64
    End Function


    ''' <summary>
    ''' Like the PDF variant, but the label can come back as PDF or ZPL. The value IsPDF holds after
    ''' GetLabelZPL decides how it is processed, and the caller sees that value through ByRef.
    ''' </summary>
    Public Function _downloadB64_LPLabel_BETAZPL(sale_order_id, reference_order_number, product_id, seller_sku, quantity, carrier_name, ByRef IsPDF) As String
        Dim _strB64 As String

        Dim _strPath As String
        Dim _strSO As String
        Dim URLLabels As New MySqlCommand

        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"


        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try
            Dim Guia As New Modelos.mdlLiverpool
            ' IsPDF is passed into GetLabelZPL before it is read, so the branch below depends on
            ' the value it holds after this call.
            Dim xLabel As String = Guia.GetLabelZPL(reference_order_number, sale_order_id, carrier_name, IsPDF)
            Threading.Thread.Sleep(250)

            Dim PDFHelper As New Modelos.clsPDF

            If CStr(carrier_name) = "ESTAFETA" Then

            Else
                ' PDF labels go through the barcode step and Base64Converter and are written to
                ' <sale_order_id>.pdf. ZPL labels go through Base64ConverterZPL and are never
                ' written to disk.
                If IsPDF Then
                    Dim PDFHelper2 As New Modelos.clsPDF
                    xLabel = PDFHelper2.LeeCodigoBarrasDePDF(xLabel, sale_order_id, MDIParent1.UserID_lbl.Text)
                    xLabel = PDFHelper.Base64Converter(xLabel, sale_order_id, product_id, seller_sku, quantity, carrier_name, 100, reference_order_number)

                    Dim bytes As Byte() = Convert.FromBase64String(xLabel)
                    File.WriteAllBytes(Path.Combine(_strPath, _strSO), bytes)
                Else
                    '' Adjunta el PDF con la orden de venta en base64.
                    xLabel = PDFHelper.Base64ConverterZPL(xLabel, sale_order_id, product_id, seller_sku, quantity, carrier_name, 100, reference_order_number)
                End If
            End If

            Threading.Thread.Sleep(250)

            ' The length check runs on the converted string itself, not on a re-read file, because
            ' the ZPL path has no file.
            If Len(xLabel) < 200 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            _strB64 = xLabel

        Catch ex As Exception
            Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto, error de API"}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
            Return "0"
        End Try

        Return _strB64
    End Function

    ''' <summary>
    ''' Gets the label from mdlLiverpool.GetLabelCoppel, which takes no carrier. Except for one
    ''' carrier it is run through Base64Converter, then written, re-read, checked and inserted into
    ''' sale_order_tracking_number.
    ''' </summary>
    Public Function _downloadB64_CoppelLabel_BETA(sale_order_id, reference_order_number, product_id, seller_sku, quantity, carrier_name) As String
        Dim _strB64 As String

        Dim _strPath As String
        Dim _strSO As String
        Dim URLLabels As New MySqlCommand

        _strPath = "C:\MerchantExportCBT\guias"
        _strSO = sale_order_id & ".pdf"

        If Not IO.Directory.Exists(_strPath) Then
            IO.Directory.CreateDirectory(_strPath)
        End If

        Try
            Dim Guia As New Modelos.mdlLiverpool
            ' Unlike the other mdlLiverpool variants, no barcode-reading step runs on this label.
            Dim xLabel As String = Guia.GetLabelCoppel(reference_order_number, sale_order_id)
            Threading.Thread.Sleep(250)

            Dim PDFHelper As New Modelos.clsPDF

            ' Under Option Compare Text this match ignores case; the matching carrier keeps the
            ' label exactly as returned.
            If CStr(carrier_name) = "ESTAFETA" Then

            Else
                ' Adjunta el PDF con la orden de venta en base64.
                xLabel = PDFHelper.Base64Converter(xLabel, sale_order_id, product_id, seller_sku, quantity, carrier_name, 100, reference_order_number)
            End If

            ' The helper's output is decoded here; invalid Base64 throws and is logged by the
            ' outer Catch as an API error.
            Dim bytes As Byte() = Convert.FromBase64String(xLabel)
            File.WriteAllBytes(Path.Combine(_strPath, _strSO), bytes)

            Dim NewBase64String As String
            Try
                NewBase64String = Convert.ToBase64String(System.IO.File.ReadAllBytes(Path.Combine(_strPath, _strSO)))
            Catch ex As Exception
                NewBase64String = "0"
            End Try

            ' A read-back failure was mapped to "0" above, so it is rejected here with the same
            ' corrupt-label log row as a short file.
            If Len(NewBase64String) < 200 Then
                Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto"}
                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
                Return "0"
            End If

            URLLabels.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64,NOW());"
            URLLabels.Parameters.Clear()
            URLLabels.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            URLLabels.Parameters.AddWithValue("@tracking_base64", NewBase64String)
            _InsertUpdateData(URLLabels)

            _strB64 = NewBase64String

        Catch ex As Exception
            ' Errors from the label call, conversion, file write or insert are all reported under
            ' the same API-error message and return "0".
            Dim Datos As String() = {sale_order_id, "ERROR", "Base64 corrupto, error de API"}
            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(Datos)
            Return "0"
        End Try

        Return _strB64
    End Function
#End Region
End Module
