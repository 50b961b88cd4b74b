' Produces printable PDFs for warehouse orders and sends them to a printer. A kit picking ticket
' is drawn from scratch and printed. Shipping labels are downloaded from the MercadoLibre
' shipment_labels endpoint, optionally stamped with order details, and later printed from the
' guias folder. Barcode JPEGs are either rendered locally or downloaded, under the name
' bc_<code>.jpg. The ticket builder and the stamping downloader read those images by that same
' name, so the barcode must be written before they run.
Imports System.IO
Imports PdfEdit.Pdf
Imports PdfEdit.Drawing
Imports System.Drawing
Imports PdfEdit.Pdf.IO
Imports System.Net
Imports PdfPrintingNet
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports IDAutomation.Windows.Forms.LinearBarCode
Imports MerchantBLLWinForm.clsLabelPrinter
Imports MerchantBLLWinForm.clsZplLabels
Imports MySqlConnector
Partial Module ModelWarehouse

    ''' <summary>
    ''' Builds a one-page landscape Letter picking ticket for a kit order, saves it as
    ''' ptk_&lt;id&gt;.pdf and prints it on the default printer. customer_id selects the two-letter
    ''' channel code printed in the header. Each kit line prints its component quantity multiplied
    ''' by the ordered quantity. For example, P_quantity 2 with quantity 3 prints 6.
    ''' </summary>
    Sub _getPTK_KIT_Laser_2(sale_order_id As String, sale_order_detail_id As String, customer_id As Integer, reference_order_number As String, seller_sku As String,
                     product_name As String, supplier_name As String, date_add As Object, quantity As Integer, carrier_name As String, tracking_number As String, shipping_recipient As String, KitItems As DataSet, array_location_name As ArrayList)
        Dim PRODUCT_SEARCH As String
        Dim channel_name As String

        ' The leading zero is added before the barcode is generated and the file names are built,
        ' so all three use the same text. For example, order 12345 becomes 012345, the barcode
        ' file is bc_012345.jpg and the ticket is ptk_012345.pdf.
        sale_order_id = "0" & sale_order_id
        _generateBarCode(sale_order_id)
        Dim ptk_folder As String = "C:\MerchantExportCBT\ptk"
        Dim ptk_file As String = "ptk_" & sale_order_id & ".pdf"

        If Not Directory.Exists(ptk_folder) Then
            Directory.CreateDirectory(ptk_folder)
        End If


        Dim doc As New PdfDocument
        Dim barcode_font As New XFont("Code 128", 70)
        Dim seller_sku_font As New XFont("Arial", 6)
        Dim text_font As New XFont("Arial", 9)
        Dim channel_name_font As New XFont("Arial", 12)
        Dim quantity_font As New XFont("Arial", 15)
        Dim pen1 As New XPen(PdfEdit.Drawing.XColors.Black, 3)
        Dim pen2 As New XPen(PdfEdit.Drawing.XColors.Black, 1)
        Dim pen3 As New XPen(PdfEdit.Drawing.XColors.Black, 0.5)

        Dim p As PdfPage = doc.AddPage()
        p.Orientation = PdfEdit.PageOrientation.Landscape
        p.Size = PdfEdit.PageSize.Letter

        Dim gfx As XGraphics = XGraphics.FromPdfPage(p)
        ' This reads the JPEG that _generateBarCode just wrote. The image is released right after
        ' drawing so the file is not left open.
        Dim image_barcode As XImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_" & sale_order_id & ".jpg")


        ' Y grows downward from the page top, and the header items use Y values from -40 to 15, so
        ' the header block starts above the page's top edge.
        gfx.DrawImage(image_barcode, New Point(5, -40))
        image_barcode.Dispose()

        ' The format is applied to whatever object date_add holds. A Date gives year-month-day,
        ' and other values fall back to their plain text.
        Dim date_add_f As String = String.Format("{0:yyyy-MM-dd}", date_add)
        gfx.DrawString("*" & date_add_f & "*", text_font, XBrushes.Black, New Point(150, -40))

        ' Any customer_id not listed falls to the OT code.
        Select Case customer_id
            Case 14
                PRODUCT_SEARCH = "GP"
                channel_name = "Groupon"
            Case 20
                PRODUCT_SEARCH = "FB"
                channel_name = "Facebook"
            Case 23
                PRODUCT_SEARCH = "LN"
                channel_name = "Linio"
            Case 27
                PRODUCT_SEARCH = "ML"
                channel_name = "Mercadolibre"
            Case 53
                PRODUCT_SEARCH = "AZ"
                channel_name = "Amazon"
            Case 80
                PRODUCT_SEARCH = "CS"
                channel_name = "Claroshop"
            Case 81
                PRODUCT_SEARCH = "WM"
                channel_name = "Walmart"
            Case Else
                PRODUCT_SEARCH = "OT"
                channel_name = "Groupon"
        End Select

        gfx.DrawString("* " & reference_order_number & "*", text_font, XBrushes.Black, New Point(150, -30))
        gfx.DrawString(PRODUCT_SEARCH, channel_name_font, XBrushes.Black, New Point(150, -10))

        If IsDBNull(carrier_name) Then
            carrier_name = "NA"
        End If
        gfx.DrawString(carrier_name, text_font, XBrushes.Black, New Point(150, 0))

        If IsDBNull(tracking_number) Then
            tracking_number = "NA"
        End If
        gfx.DrawString(tracking_number, text_font, XBrushes.Black, New Point(150, 15))

        gfx.DrawLine(pen2, New Point(5, 30), New Point(300, 30))
        gfx.DrawString("Informacion del Cliente", channel_name_font, XBrushes.Black, New Point(5, 60))


        If IsDBNull(shipping_recipient) Then
            shipping_recipient = "NA"
        End If
        gfx.DrawString(shipping_recipient, channel_name_font, XBrushes.Black, New Point(5, 80))
        gfx.DrawLine(pen2, New Point(5, 100), New Point(300, 100))

        gfx.DrawString("Informacion del Kit", channel_name_font, XBrushes.Black, New Point(5, 120))
        gfx.DrawString("Ubicacion", text_font, XBrushes.Black, New Point(5, 140))
        gfx.DrawString("Item", text_font, XBrushes.Black, New Point(75, 140))
        gfx.DrawString("Cantidad", text_font, XBrushes.Black, New Point(200, 140))

        gfx.DrawLine(pen2, New Point(5, 145), New Point(300, 145))

        ' Rows start at Y 160 and each line takes 50 points. A thin rule is drawn 30 points below
        ' each line's top. For example, the third line starts at Y 260.
        Dim top_qty As Integer = 160

        ' When the location count matches the kit row count, locations and rows are paired by
        ' position. Otherwise one line is printed per location, and every line shows the first kit
        ' row whose seller_sku equals the order's seller_sku. If no row matches, rowsByskuIn(0)
        ' throws.
        If Not array_location_name.Count = KitItems.Tables(0).Rows.Count Then
            For k As Integer = 0 To array_location_name.Count - 1
                Dim rowsByskuIn() As DataRow = KitItems.Tables(0).Select("seller_sku='" & seller_sku & "'")
                Dim rowByskuIn As DataRow = rowsByskuIn(0)

                gfx.DrawString(array_location_name(k), text_font, XBrushes.Black, New Point(5, top_qty))
                gfx.DrawString(rowByskuIn("seller_sku"), channel_name_font, XBrushes.Black, New Point(75, top_qty))
                gfx.DrawString(If(IsDBNull(rowByskuIn("product_name")), "NA", rowByskuIn("product_name")), seller_sku_font, XBrushes.Black, New Point(75, top_qty + 10))
                gfx.DrawString(If(IsDBNull(rowByskuIn("supplier_name")), "NA", rowByskuIn("supplier_name")), seller_sku_font, XBrushes.Black, New Point(75, top_qty + 20))
                gfx.DrawString(rowByskuIn("P_quantity") * quantity, quantity_font, XBrushes.Black, New Point(230, top_qty))
                gfx.DrawLine(pen3, New Point(5, top_qty + 30), New Point(300, top_qty + 30))
                top_qty = top_qty + 50
            Next
        Else
            For k As Integer = 0 To KitItems.Tables(0).Rows.Count - 1
                Dim row As DataRow = KitItems.Tables(0).Rows(k)


                ' Position k in array_location_name is assumed to belong to row k of the kit
                ' table. A shorter list makes this index throw.
                gfx.DrawString(array_location_name(k), text_font, XBrushes.Black, New Point(5, top_qty))
                gfx.DrawString(row("seller_sku"), channel_name_font, XBrushes.Black, New Point(75, top_qty))
                gfx.DrawString(If(IsDBNull(row("product_name")), "NA", row("product_name")), seller_sku_font, XBrushes.Black, New Point(75, top_qty + 10))
                gfx.DrawString(If(IsDBNull(row("supplier_name")), "NA", row("supplier_name")), seller_sku_font, XBrushes.Black, New Point(75, top_qty + 20))
                gfx.DrawString(row("P_quantity") * quantity, quantity_font, XBrushes.Black, New Point(230, top_qty))
                gfx.DrawLine(pen3, New Point(5, top_qty + 30), New Point(300, top_qty + 30))
                top_qty = top_qty + 50
            Next
        End If



            Dim dateNow As Date = Date.Now
            ' The footer uses the first row of the global ds_userinfo table. It is placed 5 points
            ' below the last kit line.
            gfx.DrawString(ds_userinfo.Tables(0).Rows(0)("user_fullname"), seller_sku_font, XBrushes.Black, New Point(5, top_qty + 5))
            ' The "u" format writes the local time in sortable form with a trailing Z. It does not
            ' convert the value to UTC.
            gfx.DrawString(dateNow.ToString("u"), seller_sku_font, XBrushes.Black, New Point(75, top_qty + 5))
            ' The graphics object is disposed before Save so that the drawing is completed first.
            gfx.Dispose()



            doc.SetLicenseInfo("companyName", "licenseKey")
            doc.Save(ptk_folder & "\" & ptk_file)

            Dim oLabelPrinter As New PdfPrint("demoCompany", "demoKey")
            Dim dataToPrint As String = ptk_folder & "\" & ptk_file

        oLabelPrinter.Copies = 1
        oLabelPrinter.IsLandscape = True
        oLabelPrinter.Scale = PdfPrint.ScaleTypes.None
        oLabelPrinter.IsContentCentered = True

        ' A new PrinterSettings starts out pointing at the system default printer. If reading its
        ' name fails, an empty name is passed on to PdfPrint.
        Dim settings As New PrinterSettings

        Dim printerName As String
        Try
            printerName = settings.PrinterName
        Catch ex As Exception
            printerName = ""
        Finally
            settings = Nothing
        End Try
        oLabelPrinter.PrinterName = printerName


        Dim result As PdfPrint.Status
        result = oLabelPrinter.Print(dataToPrint)

        ' A Status value of 0 is treated as success. Any other value is shown to the user, and
        ' nothing is retried.
        If result <> 0 Then
            MsgBox("No se pudo imprimir el ticket: " & result.ToString(), vbInformation, "Aviso")

        Else


        End If

    End Sub

    ''' <summary>
    ''' Prints a previously downloaded label &lt;sale_order_id&gt;.pdf from the guias folder on the
    ''' default printer. Copies are uncollated and orientation is chosen by the caller.
    ''' </summary>
    Sub _printLabel_Laser(sale_order_id, copies, range, Landscape)

        Dim oLabelPrinter As New PdfPrint("demoCompany", "demoKey")

            Dim labels_folder As String
            Dim file_name As String
            labels_folder = "C:\MerchantExportCBT\guias"
            file_name = sale_order_id & ".pdf"
            Dim dataToPrint As String = labels_folder & "\" & file_name

            oLabelPrinter.Copies = copies
            oLabelPrinter.Collate = False

            oLabelPrinter.IsLandscape = Landscape

            ' "x-x" means no page range, so all pages print. Any other text is handed to PdfPrint
            ' as the page selection.
            If range <> "x-x" Then
                oLabelPrinter.Pages = range

            End If

            oLabelPrinter.Scale = PdfPrint.ScaleTypes.None
            oLabelPrinter.IsContentCentered = False
            Dim settings As New PrinterSettings

            Dim printerName As String
            Try
                printerName = settings.PrinterName
            Catch ex As Exception
                printerName = ""
            Finally
                settings = Nothing
            End Try
            oLabelPrinter.PrinterName = printerName

            Dim result As PdfPrint.Status
            result = oLabelPrinter.Print(dataToPrint)

            If result <> 0 Then
                MsgBox("No se pudo imprimir la guia: " & result.ToString(), vbInformation, "Aviso")
            Else

            End If
    End Sub
    ''' <summary>
    ''' Same as the laser path but always portrait, collation left unchanged, and the printer is the
    ''' printer1 column of the current user's first ds_userinfo row rather than the system default.
    ''' </summary>
    Sub _printLabel_Zebra(sale_order_id, copies, range)

        Dim oLabelPrinter As New PdfPrint("demoCompany", "demoKey")

        Dim labels_folder As String
        Dim file_name As String
        labels_folder = "C:\MerchantExportCBT\guias"
        file_name = sale_order_id & ".pdf"
        Dim dataToPrint As String = labels_folder & "\" & file_name


        oLabelPrinter.Copies = copies
        oLabelPrinter.IsLandscape = False

        If range <> "x-x" Then
            oLabelPrinter.Pages = range

        End If

        oLabelPrinter.Scale = PdfPrint.ScaleTypes.None
        oLabelPrinter.IsContentCentered = False

        oLabelPrinter.PrinterName = ds_userinfo.Tables(0).Rows(0)("printer1")

        Dim result As PdfPrint.Status
        result = oLabelPrinter.Print(dataToPrint)

        If result <> 0 Then
            MsgBox("No se pudo imprimir la guia: " & result.ToString(), vbInformation, "Aviso")
        Else

        End If
    End Sub
    ''' <summary>
    ''' Renders a Code 128 barcode for the given text and saves it as barcodes\bc_&lt;text&gt;.jpg,
    ''' overwriting any earlier image. The folder is created on first use.
    ''' </summary>
    Sub _generateBarCode(BarCodeString)

        Dim barcodes_output_folder As String

        barcodes_output_folder = "C:\MerchantExportCBT\barcodes"
        Dim final_image As String = "bc_" & BarCodeString & ".jpg"
        If Not Directory.Exists(barcodes_output_folder) Then
            Directory.CreateDirectory(barcodes_output_folder)
        End If
        Dim BC As New IDAutomation.Windows.Forms.LinearBarCode.Barcode
        BC.DataToEncode = BarCodeString
        BC.SymbologyID = Symbologies.Code128
        ' Auto character-set selection lets Code 128 switch sets for the shortest symbol, for
        ' example using the numeric set for digit-only order numbers.
        BC.Code128Set = Code128CharacterSets.Auto
        BC.RotationAngle = RotationAngles.Degree0
        BC.Height = 1
        BC.XDimensionMILS = 14
        BC.RefreshImage()
        BC.Resolution = Resolutions.DefaultDPI
        BC.ResolutionCustomDPI = 300
        ' The image is refreshed a second time because the resolution properties are set after the
        ' first refresh, so the saved image reflects the final settings.
        BC.RefreshImage()
        BC.SaveImageAs(barcodes_output_folder & "\" & final_image, System.Drawing.Imaging.ImageFormat.Jpeg)

    End Sub
    ''' <summary>
    ''' Fetches a barcode image from remote services instead of rendering it locally. It returns
    ''' True only if both configuration lookups and both downloads complete without an exception.
    ''' Any exception, including a missing configuration value, makes it return False.
    ''' </summary>
    Function _downloadBarCode(BarCodeString) As Boolean

        Dim barcodes_output_folder, bc_url As String
        barcodes_output_folder = "C:\MerchantExportCBT\barcodes"
        Dim final_image As String = "bc_" & BarCodeString & ".jpg"

        If Not Directory.Exists(barcodes_output_folder) Then
            Directory.CreateDirectory(barcodes_output_folder)
        End If

        Try
            Dim web_dest As String
            Dim MYSQL_CMD As New MySqlCommand

            MYSQL_CMD.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_MKZ_BARCODEGEN';"
            ' The same command object is reused for the second lookup by replacing its
            ' CommandText.
            web_dest = _execScalar(MYSQL_CMD)
            bc_url = web_dest & "?code=" & BarCodeString

            Using client_bc_ext As WebClient = New WebClient()
                ' The first response is stored beside the final image with an extra .x suffix. The
                ' image saved as bc_<code>.jpg comes from the second URL.
                client_bc_ext.DownloadFile(bc_url, barcodes_output_folder & "\" & final_image & ".x")

                MYSQL_CMD.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_MKZ_BARCODEFOLDER';"
                web_dest = _execScalar(MYSQL_CMD)
                bc_url = web_dest & "_" & BarCodeString & ".jpg"
                client_bc_ext.DownloadFile(bc_url, barcodes_output_folder & "\" & final_image)
            End Using


            _downloadBarCode = True
        Catch ex As Exception

            _downloadBarCode = False

        End Try
    End Function
    ''' <summary>
    ''' Downloads a shipment label PDF, renders the order barcode, and stamps each page with the
    ''' barcode, SKU, seller SKU, quantity and location. It then saves the PDF over the downloaded
    ''' file. The access token query runs outside the Try block, so a database failure propagates to
    ''' the caller instead of producing the failure result.
    ''' </summary>
    Function _download_MLLabel_BETA(sale_order_id, shipment_id, product_id, seller_sku, quantity, location_name) As String

        Dim access_token, final_url, guias_folder_path, account_name As String
        Dim MYSQL_CMD, MYSQL_CMD2 As New MySqlCommand
        account_name = "MLCBT"
        MYSQL_CMD.CommandText = "select `value` from m_configuration where `name` = 'MLM_ACCESS_TOKEN_" & account_name & "'"
        access_token = _execScalar(MYSQL_CMD)


        Try
            guias_folder_path = "C:\MerchantExportCBT\guias"
            Dim final_pdf As String
            If Not Directory.Exists(guias_folder_path) Then
                Directory.CreateDirectory(guias_folder_path)
            End If
            If Not Directory.Exists("C:\MerchantExportCBT\barcodes") Then
                Directory.CreateDirectory("C:\MerchantExportCBT\barcodes")
            End If

            final_pdf = sale_order_id & ".pdf"
            ' The host comes from application settings and the token from m_configuration. The
            ' shipment id is inserted as given.
            final_url = System.Configuration.ConfigurationManager.AppSettings("MercadoLibreHost") & "/shipment_labels?shipment_ids=" & shipment_id & "&response_type=pdf&access_token=" & access_token
            Using client As WebClient = New WebClient()
                client.DownloadFile(final_url, guias_folder_path & "\" & final_pdf)
            End Using
            System.Threading.Thread.Sleep(250)
            ' The "0" prefix here matches the "bc_0" name read back below. For example, order 777
            ' gives bc_0777.jpg.
            _generateBarCode("0" & sale_order_id)

            ' This flag is always True here, so the barcode image is drawn and the plain "SO:"
            ' text branch is not taken.
            Dim add_bc_to_label As Boolean = True
            Dim doc As New PdfDocument

            ' Modify mode lets the stamped pages be saved back to the same path that was just
            ' downloaded.
            doc = PdfReader.Open(guias_folder_path & "\" & final_pdf, PdfDocumentOpenMode.Modify)
            Dim custom_font As New XFont("Arial", 7)
            Dim hb As Integer

            For Each p As PdfPage In doc.Pages

                ' Initialize graphics
                Dim gfx As XGraphics = XGraphics.FromPdfPage(p)

                ' Draw custom stamp
                Dim wd As Object = p.Width.Point
                ' The stamp is placed a fixed distance from the right edge, and wider pages get a
                ' smaller margin. For example, a width of 842 points gives X 672, and a width of
                ' 612 gives X 372.
                If wd > 800 Then
                    hb = wd - 170
                Else
                    hb = wd - 240

                End If

                If add_bc_to_label Then
                    Dim image_barcode As XImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_0" & sale_order_id & ".jpg")
                    gfx.DrawImage(image_barcode, New Point(hb, 10))
                    image_barcode.Dispose()
                Else
                    gfx.DrawString(("SO: " & sale_order_id), custom_font, XBrushes.Black, New Point(hb, 10))
                End If

                ' The text lines sit below the barcode at Y 75 to 105, 10 points apart, at the
                ' same X as the barcode.
                gfx.DrawString(("SKU: " & product_id), custom_font, XBrushes.Black, New Point(hb, 75))

                gfx.DrawString(("SSKU: " & seller_sku), custom_font, XBrushes.Black, New Point(hb, 85))

                gfx.DrawString(("QTY: " & quantity), custom_font, XBrushes.Black, New Point(hb, 95))

                gfx.DrawString(("LOC: " & location_name), custom_font, XBrushes.Black, New Point(hb, 105))

                ' Get rid of gfx variable
                gfx.Dispose()
            Next


            doc.SetLicenseInfo("companyName", "licenseKey")
            doc.Save(guias_folder_path & "\" & final_pdf)
            _download_MLLabel_BETA = True
        Catch ex As Exception
            _download_MLLabel_BETA = False
        End Try
    End Function

    ''' <summary>
    ''' Downloads one shipment label PDF into the guias folder and returns True on success. On any
    ''' download error it shows the message and returns False. The token lookup runs before the Try
    ''' block, so database errors are not caught here.
    ''' </summary>
    Function _download_MLLabel(sale_order_id, sale_order_detail_id, shipment_id, rename, customer_id) As Boolean
        Dim access_token, final_url, final_pdf, guias_folder_path, account_name As String


        Dim MYSQL_CMD As New MySqlCommand

        guias_folder_path = "C:\MerchantExportCBT\guias"
        ' "NA" means the file keeps the plain order name. Any other value becomes a prefix, so
        ' rename "A1" with order 500 gives A1_500.pdf. The print routines only look for
        ' <sale_order_id>.pdf.
        If rename = "NA" Then
            final_pdf = sale_order_id & ".pdf"

        Else
            final_pdf = rename & "_" & sale_order_id & ".pdf"

        End If

        If Not Directory.Exists(guias_folder_path) Then
            Directory.CreateDirectory(guias_folder_path)
        End If

        account_name = "MLCBT"
        MYSQL_CMD.CommandText = "select `value` from m_configuration where `name` = 'MLM_ACCESS_TOKEN_" & account_name & "'"
        access_token = _execScalar(MYSQL_CMD)

        Try

            final_url = System.Configuration.ConfigurationManager.AppSettings("MercadoLibreHost") & "/shipment_labels?shipment_ids=" & shipment_id & "&response_type=pdf&access_token=" & access_token
            Using client As WebClient = New WebClient()
                ' DownloadFile overwrites an existing file of the same name.
                client.DownloadFile(final_url, guias_folder_path & "\" & final_pdf)
            End Using
            System.Threading.Thread.Sleep(250)
            _download_MLLabel = True

        Catch ex As Exception
            MsgBox("No se pudo generar guia de mercadoenvios: " & ex.Message, vbInformation, "Aviso")
            _download_MLLabel = False

        End Try

    End Function

End Module
