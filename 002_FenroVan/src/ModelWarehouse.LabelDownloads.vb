' Downloads shipping labels as PDF files into the fixed folder C:\MerchantExportCBT\guias, naming
' each file after the sale order id, and every function except _download_LNLabel then stamps the
' saved label. Stamping opens the saved PDF in modify mode, draws order text near the top-right of
' each page (and, in three variants, a barcode image) and saves over the same file, so each
' download must finish before the PDF is opened. Endpoints come from the m_configuration table
' through _execScalar or from application settings. The last function also stores the stamped PDF
' as base64 in sale_order_tracking_number and returns it, while the WM variant falls back to
' _getTrackingNumberBase64 when its own download or stamping fails.
Imports System.IO
Imports PdfEdit.Drawing
Imports PdfEdit.Pdf
Imports PdfEdit.Pdf.IO

Partial Module ModelWarehouse
    ''' <summary>
    ''' Downloads one label by shipment id and reference order number, stamps it, and returns text
    ''' rather than a Boolean, so callers receive "True" on every path that reaches a return.
    ''' </summary>
    Public Function _download_LNLabel_BETA(ByVal sale_order_id, ByVal shippment_id, ByVal reference_order_number, ByVal product_id, ByVal seller_sku, ByVal quantity) As String
        Dim use_endpoint = New MySqlConnector.MySqlCommand
        Dim _ENDPOINT_LN_GETLABEL As String
        use_endpoint.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_LN_GETLABEL';"
        ' This query runs outside the Try, so anything it throws reaches the caller instead of the
        ' fallback downloads below.
        _ENDPOINT_LN_GETLABEL = _execScalar(use_endpoint)

        Dim _final As String
        Dim rutaGuia As String
        Dim extensionB As String
        Dim url As String

        rutaGuia = "C:\MerchantExportCBT\guias"
        extensionB = sale_order_id & ".pdf"
        '1).Get GuiaTracking
        If System.IO.Directory.Exists(rutaGuia) = False Then
            Dim NewFolderxx As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(rutaGuia)
        End If

        ' The barcode is generated before the download, and the image read inside the page loop
        ' uses the same "0" prefix, so sale order 1234 is read from bc_01234.jpg.
        Call _generateBarCode("0" & sale_order_id)

        Try
            ' Example: shipment 55 and reference 900 give
            ' <endpoint>?shippment_id=55&reference_order_number=900.
            url = _ENDPOINT_LN_GETLABEL & "?shippment_id=" & shippment_id & "&reference_order_number=" & reference_order_number

            Dim descarga As New System.Net.WebClient
            descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))


            Dim xdocument32 As New PdfDocument

            ' Opening in Modify mode is what fails for PDFs protected by an owner password, which
            ' the catch block tests for by message text.
            xdocument32 = PdfReader.Open(rutaGuia & "\" & extensionB, PdfDocumentOpenMode.Modify)
            'PONER CODIGO DE BARRAS 
            Dim font As New XFont("Arial", 9)
            For Each page As PdfPage In xdocument32.Pages
                Dim e As XGraphics = XGraphics.FromPdfPage(page)

                Dim page_width As Integer
                Dim _Widht = page.Width.Point
                ' The x position is measured from the right edge: a 612-point-wide page gives 612
                ' - 400 = 212, while an 842-point landscape page gives 842 - 470 = 372.
                If _Widht > 800 Then
                    page_width = (_Widht - 470)
                Else
                    page_width = (_Widht - 400)
                End If

                Dim img4 As XImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_0" & sale_order_id & ".jpg")
                e.DrawImage(img4, New Point(page_width, 10))
                img4.Dispose()
                ' The three text lines sit 10 points apart below the barcode drawn at y = 10.
                e.DrawString("SKU: " & product_id, font, XBrushes.Black, New Point(page_width, 65))
                e.DrawString("SELLER_SKU: " & seller_sku, font, XBrushes.Black, New Point(page_width, 75))
                e.DrawString("QTY: " & quantity, font, XBrushes.Black, New Point(page_width, 85))
                e.Dispose()
            Next
            xdocument32.SetLicenseInfo("companyName", "licenseKey")
            xdocument32.Save(rutaGuia & "\" & extensionB)

            ' Assigning True to a String variable stores "True".
            _final = True

        Catch ex As Exception

            ' The exact message text is compared, so a protected PDF is downloaded again over the
            ' partly handled file and kept unstamped.
            If (ex.Message = "To modify the document the owner password is required") Then
                url = _ENDPOINT_LN_GETLABEL & "?shippment_id=" & shippment_id & "&reference_order_number=" & reference_order_number
                Dim descarga As New System.Net.WebClient
                descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))


                _final = True
                Return _final
            Else

                ' Any other failure also downloads the label again and reports success; if this
                ' second download throws, the exception leaves the function because it is outside
                ' the Try.
                url = _ENDPOINT_LN_GETLABEL & "?shippment_id=" & shippment_id & "&reference_order_number=" & reference_order_number
                Dim descarga As New System.Net.WebClient
                descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))


                _final = True
            End If

        End Try

        Return _final
    End Function
    ''' <summary>
    ''' Downloads a label without stamping it and returns True on success, or shows a message box
    ''' and returns False on any download failure.
    ''' </summary>
    Public Function _download_LNLabel(ByVal sale_order_id, ByVal sale_order_detail_id, ByVal rename, ByVal shippment_id, ByVal reference_order_number) As Boolean
        Dim comando As New MySqlConnector.MySqlCommand
        Dim _final As Boolean
        Dim rutaGuia As String
        Dim extensionB As String
        Dim url As String
        rutaGuia = "C:\MerchantExportCBT\guias"
        ' The value "NA" means no prefix; otherwise rename "B" with order 77 produces B_77.pdf.
        If rename = "NA" Then
            extensionB = sale_order_id & ".pdf"
        Else
            extensionB = rename & "_" & sale_order_id & ".pdf"
        End If

        If System.IO.Directory.Exists(rutaGuia) = False Then
            Dim NewFolderxx As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(rutaGuia)
        End If

        Try
            ' The host comes from the LinioLabelHost application setting, with the shipment and
            ' reference numbers appended as query values.
            url = System.Configuration.ConfigurationManager.AppSettings("LinioLabelHost") & "/_dashboard/go/liniosync/getTrackingLabel.php?shippment_id=" & shippment_id & "&reference_order_number=" & reference_order_number

            Dim descarga As New System.Net.WebClient
            descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))

            _final = True
        Catch ex As Exception
            MsgBox("No se pudo generar guia automatica: " & ex.Message, vbInformation, "Aviso")
            _final = False
        End Try
        Return _final
    End Function
    'CREACION DE GUIAS
    Public Function _download_WMLabel_BETA(ByVal sale_order_id, ByVal reference_order_number, ByVal product_id, ByVal seller_sku, ByVal quantity) As String
        ' Downloads and stamps a label addressed by reference order number, also calls a
        ' shipping-confirmation endpoint, and falls back to a stored base64 label if any step in
        ' the Try fails.
        Dim comando As New MySqlConnector.MySqlCommand
        Dim _final As String
        Dim rutaGuia As String
        Dim extensionB As String
        Dim url As String
        Dim _ENDPOINT_WM_GETLABEL As String

        rutaGuia = "C:\MerchantExportCBT\guias"
        extensionB = sale_order_id & ".pdf"
        '1).Get GuiaTracking
        If System.IO.Directory.Exists(rutaGuia) = False Then
            Dim NewFolderxx As System.IO.DirectoryInfo = System.IO.Directory.CreateDirectory(rutaGuia)
        End If


        Call _generateBarCode("0" & sale_order_id)

        Try
            comando.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_WM_GETLABEL';"
            _ENDPOINT_WM_GETLABEL = _execScalar(comando)
            ' The order id gets the suffix "-A", so reference 4567 requests order_id=4567-A.
            url = _ENDPOINT_WM_GETLABEL & "?order_id=" & reference_order_number & "-A"

            Dim descarga As New System.Net.WebClient
            descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))


            ' The confirmation endpoint reuses the same variable and URL form; its response is
            ' written next to the label as <id>.pdf.xx so the label file is not overwritten.
            comando.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_WM_CONFIRMSHIPPING';"
            _ENDPOINT_WM_GETLABEL = _execScalar(comando)
            url = _ENDPOINT_WM_GETLABEL & "?order_id=" & reference_order_number & "-A"
            descarga.DownloadFile(url, (rutaGuia & "\" & extensionB & ".xx"))


            Dim xdocument32 As New PdfDocument

            xdocument32 = PdfReader.Open(rutaGuia & "\" & extensionB, PdfDocumentOpenMode.Modify)
            'PONER CODIGO DE BARRAS 
            Dim font As New XFont("Arial", 9)
            For Each page As PdfPage In xdocument32.Pages
                Dim e As XGraphics = XGraphics.FromPdfPage(page)

                Dim page_width As Integer
                Dim _Widht = page.Width.Point
                ' Example: a 792-point-wide page gives 792 - 170 = 622, a 612-point page gives 612
                ' - 240 = 372.
                If _Widht > 790 Then
                    page_width = (_Widht - 170)
                Else
                    page_width = (_Widht - 240)
                End If

                Dim img4 As XImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_0" & sale_order_id & ".jpg")
                e.DrawImage(img4, New Point(page_width, 10))
                e.DrawString("SKU: " & product_id, font, XBrushes.Black, New Point(page_width, 45))
                e.DrawString("SELLER_SKU: " & seller_sku, font, XBrushes.Black, New Point(page_width, 55))
                e.DrawString("QTY: " & quantity, font, XBrushes.Black, New Point(page_width, 65))
                e.Dispose()
            Next
            xdocument32.SetLicenseInfo("companyName", "licenseKey")
            xdocument32.Save(rutaGuia & "\" & extensionB)

            _final = True

        Catch ex As Exception
            '-------------------------- ASIGNACION DE GUIAS WM---------------------
            'get so source b64 file and convert
            Dim b64 As String
            ' A result of "0" or Nothing logs an error row in the delivery order log grid and
            ' returns False; otherwise the base64 text is handed to _base64converter with the
            ' order data and the function returns "True".
            b64 = _getTrackingNumberBase64(sale_order_id, 1, False)
            If b64 = "0" Or IsNothing(b64) Then
                FenroVan.WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add({sale_order_id, "ERROR", "No se puede asignar, se pudo descargar guia"})
                _final = False
                Return _final
            End If
            'convert b64 name and pdf file
            b64 = _base64converter(b64, sale_order_id, product_id, seller_sku, quantity, "Fedex", "81", reference_order_number)
            _final = True
        End Try

        Return _final
    End Function
    ''' <summary>
    ''' Fetches the label through mdlClaro.GetLabel, decodes it to PDF, stamps barcode and order
    ''' text, and returns True, or False on any exception with no message shown.
    ''' </summary>
    Public Function _download_CSLabel(sale_order_id As String, reference_order_number As String, product_id As Integer, seller_sku As String,
                                      quantity As Integer, location_name As String, customer_id As Integer) As Boolean
        Try
            Dim rutaGuia = "C:\MerchantExportCBT\guias"
            Dim extensionB = sale_order_id & ".pdf"

            Dim SERVICE = New MerchantBLLWPF.Modelos.mdlClaro()
            ' guia_embarque holds text of the form "...base64,<data>"; the code skips the 7
            ' characters of "base64," and decodes only what follows.
            Dim LABEL As MerchantBLLWPF.Modelos.clsGuiaClaro = SERVICE.GetLabel(reference_order_number, customer_id)

            'Guardar la guia en bytes Base64 convertido a documento PDF
            System.IO.File.WriteAllBytes(System.IO.Path.Combine(rutaGuia, extensionB), Convert.FromBase64String(LABEL.guia_embarque.Substring(LABEL.guia_embarque.IndexOf("base64,") + 7)))
            ' The barcode is generated after the PDF is opened but before the page loop reads its
            ' image file.
            Threading.Thread.Sleep(500)

            'Abrir el PDF y acomodar en la esquina el codigo de barras
            Dim xdocument As New PdfDocument
            xdocument = PdfReader.Open(System.IO.Path.Combine(rutaGuia, extensionB), PdfDocumentOpenMode.Modify)
            Dim font As New XFont("Arial", 8)

            'Crear codigo de barras del ID de la orden del marketplace
            _generateBarCode("0" & sale_order_id)
            'Acomodar el label
            For Each page As PdfPage In xdocument.Pages
                Dim g As XGraphics = XGraphics.FromPdfPage(page)

                'Acomodar el codigo de barras
                Dim page_width As Integer
                Dim _Widht = page.Width.Point
                ' Example: a 612-point page gives 612 - 120 = 492, an 842-point page gives 842 -
                ' 170 = 672.
                If _Widht > 790 Then
                    page_width = (_Widht - 170)
                Else
                    page_width = (_Widht - 120)
                End If
                Dim image As XImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_0" & sale_order_id & ".jpg")
                g.DrawImage(image, New Point(page_width, 10))

                'Insertar un texto con el SKU del articulo
                g.DrawString("SKU: " & product_id, font, XBrushes.Black, New Point(page_width, 75))
                g.DrawString("SELLER_SKU: " & seller_sku, font, XBrushes.Black, New Point(page_width, 85))
                ' Text lines are 10 points apart starting at y = 75, below the barcode drawn at y
                ' = 10.
                g.DrawString("QTY: " & quantity, font, XBrushes.Black, New Point(page_width, 95))
                g.Dispose()
            Next

            xdocument.SetLicenseInfo("companyName", "licenseKey")
            xdocument.Save(System.IO.Path.Combine(rutaGuia, extensionB))
            Threading.Thread.Sleep(500)
            Return True

        Catch ex As Exception
            ' Every failure, including a missing label field or a bad base64 string, ends here as
            ' False.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Downloads a label by shipment id using a stored access token, trims pages, stamps order text
    ''' without a barcode, saves a base64 copy to the database, and returns that base64 text or "0"
    ''' on failure.
    ''' </summary>
    Public Function _downloadB64_MLLabel_BETA(ByVal sale_order_id, ByVal shipment_id, ByVal product_id, ByVal seller_sku, ByVal quantity, ByVal carrier) As String
        Dim comando As New MySqlConnector.MySqlCommand

        Dim comando2 As New MySqlConnector.MySqlCommand

        Dim marketplace As String

        marketplace = "MLCBT"

        ' With marketplace fixed to "MLCBT" the configuration key read is MLM_ACCESS_TOKEN_MLCBT.
        comando.CommandText = "select `value` from m_configuration where `name` = 'MLM_ACCESS_TOKEN_" & marketplace & "'"

        Dim _ACCESS_TOKEN As String = _execScalar(comando)

        Try
            Dim rutaGuia As String
            Dim extensionB As String
            Dim url As String

            rutaGuia = "C:\MerchantExportCBT\guias"
            extensionB = sale_order_id & ".pdf"

            ' The token is sent as a query parameter and the response is requested as PDF.
            url = System.Configuration.ConfigurationManager.AppSettings("MercadoLibreHost") & "/shipment_labels?shipment_ids=" & shipment_id & "&response_type=pdf&access_token=" & _ACCESS_TOKEN
            '1).Get Guia Tracking
            'QUITAR UNA PAGINA GUIA
            Dim descarga As New System.Net.WebClient
            descarga.DownloadFile(url, (rutaGuia & "\" & extensionB))
            Threading.Thread.Sleep(1000)
            Dim document2 As New PdfDocument

            document2 = PdfReader.Open(rutaGuia & "\" & extensionB, PdfDocumentOpenMode.Modify)

            ' A four-page download loses its fourth page before the carrier check.
            If document2.Pages.Count = 4 Then
                document2.Pages.RemoveAt(3)
            End If

            ' For the two carriers named here the second page is also removed, so a four-page
            ' download ends with the original pages one and three.
            If InStr(1, carrier, "Paquetexpress") > 0 Then
                document2.Pages.RemoveAt(1)

            ElseIf InStr(1, carrier, "Estafeta") > 0 Then

                document2.Pages.RemoveAt(1)
            End If

            Dim font As New XFont("Arial", 7)
            For Each page As PdfPage In document2.Pages
                Dim e As XGraphics = XGraphics.FromPdfPage(page)

                Dim page_width As Integer
                Dim _Widht = page.Width.Point
                ' Example: an 842-point page gives 842 - 640 = 202, a 612-point page gives 612 -
                ' 300 = 312.
                If _Widht > 800 Then
                    page_width = (_Widht - 640)
                Else
                    page_width = (_Widht - 300)
                End If

                ' The four lines are 7 points apart, matching the 7-point font, starting at y =
                ' 100.
                e.DrawString("SO: " & sale_order_id, font, XBrushes.Black, New Point(page_width, 100))
                e.DrawString("SKU: " & product_id, font, XBrushes.Black, New Point(page_width, 107))
                e.DrawString(seller_sku, font, XBrushes.Black, New Point(page_width, 114))
                e.DrawString("QTY: " & quantity, font, XBrushes.Black, New Point(page_width, 121))
                e.Dispose()
            Next
            document2.SetLicenseInfo("companyName", "licenseKey")
            document2.Save(rutaGuia & "\" & extensionB)

            'Guardado y consulta de base64

            Dim fileStream As New FileStream((rutaGuia & "\" & extensionB), FileMode.Open)
            ' The buffer is sized from the file length converted with CInt, so the whole saved PDF
            ' is read in one call.
            Dim fileData As Byte() = New Byte(CInt(fileStream.Length) - 1) {}
            fileStream.Read(fileData, 0, fileStream.Length)
            fileStream.Close()

            Dim data As String = Convert.ToBase64String(fileData)

            ' Each call inserts a new row with the current time rather than updating an existing
            ' one.
            comando2.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_base64, NOW());"
            comando2.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            comando2.Parameters.AddWithValue("@tracking_base64", data)
            ' The base64 string is returned only after this insert, so a failed insert also yields
            ' "0".
            _InsertUpdateData(comando2)

            Return data
        Catch ex As Exception
            ' "0" is the failure value, the same value the WM fallback treats as no label.
            Return "0"
        End Try

    End Function
End Module
