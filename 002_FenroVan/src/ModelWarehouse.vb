' Builds a one-page PDF label for a sale order and sends it to the default printer. There are two
' variants: one for a single product, and one for a kit that lists each checked component row of a
' grid. Both variants follow the same path. They prefix the order id, call _generateBarCode, and
' load the barcode image saved under that id. They then draw the date, reference, customer code,
' carrier, tracking number, recipient and product lines, and stamp the user name from ds_userinfo
' with the current time. Finally they save the PDF under C:\MerchantExportCBT\ptk and print it
' scaled to fit. A failed print only shows a message box.
Imports System.IO
Imports System.Drawing.Printing
Imports PdfEdit
Imports PdfEdit.Pdf
Imports PdfEdit.Drawing
Imports PdfPrintingNet

Partial Module ModelWarehouse

#Region "Print"

    ''' <summary>
    ''' Parameters are untyped, so they arrive as Object and are late-bound. DBNull values are
    ''' accepted for the carrier, tracking number, recipient, location, product and supplier, and
    ''' each is replaced by "NA" before drawing.
    ''' </summary>
    Public Sub _getPTK_Laser(sale_order_id, sale_order_detail_id, customer_id, reference_order_number, seller_sku, product_name, supplier_name, date_add, quantity, carrier_name, tracking_number, shipping_recipient, location_name)


        ' The "0" prefix turns the id into a string that keys the barcode file, the image path and
        ' the PDF name. For example, 12345 becomes "012345", which gives bc_012345.jpg and
        ' ptk_012345.pdf.
        sale_order_id = "0" & sale_order_id

        ' Runs before the image is loaded below, and both use the same prefixed id, so keep this
        ' order.
        _generateBarCode(sale_order_id)
        Dim is_image As Boolean = True

        Dim filePath As String = "C:\MerchantExportCBT\ptk"
        ' The kit variant uses the same folder and name pattern, so a plain label and a kit label
        ' for one order share one PDF path.
        Dim fileName As String = "ptk_" & sale_order_id & ".pdf"
        ' Creates the folder on first use so that document.Save has somewhere to write.
        If Not Directory.Exists(filePath) Then Directory.CreateDirectory(filePath)

        'Create new PDF document
        Dim document As PdfDocument = New PdfDocument

        ' Create fonts and pen
        Dim barcodeFont As XFont = New XFont("Code 128", 70)
        Dim verySmallFont As XFont = New XFont("Arial", 6)
        Dim smallFont As XFont = New XFont("Arial", 9)
        Dim bigFont As XFont = New XFont("Arial", 12)
        Dim veryBigFont As XFont = New XFont("Arial", 15)
        Dim boldpen As XPen = New XPen(Color.Black, 3) 'per line
        Dim pen As XPen = New XPen(Color.Black, 1) 'per line

        ' Create new PDF page
        Dim page As PdfPage = document.AddPage()
        page.Orientation = PageOrientation.Landscape
        page.Size = PageSize.A7_105_x_148

        ' Get graphics object for drawing on the page
        Dim gfx As XGraphics = XGraphics.FromPdfPage(page)

        ' is_image is set to True just above, so the barcode image is drawn; the other branch
        ' draws "SO:" followed by the id as text.
        If is_image = True Then
            Dim objImage As XImage

            'print barcode image
            objImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_" & sale_order_id & ".jpg")
            gfx.DrawImage(objImage, New Point(5, -60))
            objImage.Dispose()
        Else
            gfx.DrawString("SO:" & sale_order_id, smallFont, XBrushes.Black, New Point(5, -60))
        End If

        'sale_order_date
        Dim date_add_str As String
        ' For a DateTime this gives a four-digit year, month and day joined by hyphens. A String
        ' value has no format support, so it passes through unchanged.
        date_add_str = String.Format("{0:yyyy-MM-dd}", date_add)
        gfx.DrawString("*" & date_add_str & "*", smallFont, XBrushes.Black, New Point(150, -40))


        Dim customer_str As String, customer_abbr As String

        ' Maps numeric customer ids to the two-letter code drawn in the header; only customer_str
        ' is printed.
        Select Case customer_id
            Case 14
                customer_str = "GP"
                customer_abbr = "Groupon"
            Case 20
                customer_str = "FB"
                customer_abbr = "Facebook"
            Case 23
                customer_str = "LN"
                customer_abbr = "Linio"
            Case 27
                customer_str = "ML"
                customer_abbr = "Mercadolibre"
            Case 53
                customer_str = "AZ"
                customer_abbr = "Amazon"
            Case 80
                customer_str = "CS"
                customer_abbr = "Claroshop"
            Case 81
                customer_str = "WM"
                customer_abbr = "Walmart"
            Case 96
                customer_str = "EK"
                customer_abbr = "Elektra"
            Case 100
                customer_str = "LP"
                customer_abbr = "LiverPool"
            Case 102
                customer_str = "CP"
                customer_abbr = "Coppel"
            ' Any id not listed above prints as "OT".
            Case Else
                customer_str = "OT"
                customer_abbr = "Groupon"
        End Select

        gfx.DrawString("* " & reference_order_number & "*", smallFont, XBrushes.Black, New Point(150, -30))
        gfx.DrawString(customer_str, bigFont, XBrushes.Black, New Point(150, -10))
        ' DBNull cannot be drawn as text, so it is swapped for "NA" first; the same pattern
        ' repeats for the other nullable fields.
        If IsDBNull(carrier_name) Then carrier_name = "NA"
        gfx.DrawString(carrier_name, smallFont, XBrushes.Black, New Point(150, 0))
        If IsDBNull(tracking_number) Then tracking_number = "NA"
        gfx.DrawString(tracking_number, smallFont, XBrushes.Black, New Point(150, 15))
        gfx.DrawLine(pen, New Point(5, 30), New Point(300, 30))


        'Print Reference----------------------------------------------------------------------------
        gfx.DrawString("Informacion del Cliente", bigFont, XBrushes.Black, New Point(5, 60))
        If IsDBNull(shipping_recipient) Then shipping_recipient = "NA"
        gfx.DrawString(shipping_recipient, bigFont, XBrushes.Black, New Point(5, 80))
        gfx.DrawLine(pen, New Point(5, 100), New Point(300, 100))

        '-----------------------Table Contents---------------------------------------
        gfx.DrawString("Informacion del Producto", bigFont, XBrushes.Black, New Point(5, 120))
        gfx.DrawString("Ubicacion", smallFont, XBrushes.Black, New Point(5, 140))
        gfx.DrawString("Item", smallFont, XBrushes.Black, New Point(75, 140))
        gfx.DrawString("Cantidad", smallFont, XBrushes.Black, New Point(200, 140))
        gfx.DrawLine(pen, New Point(5, 145), New Point(300, 145))


        If IsDBNull(location_name) Then location_name = "NA"
        gfx.DrawString(location_name, smallFont, XBrushes.Black, New Point(5, 160))
        gfx.DrawString(seller_sku, bigFont, XBrushes.Black, New Point(75, 160))
        If IsDBNull(product_name) Then product_name = "NA"
        gfx.DrawString(product_name, verySmallFont, XBrushes.Black, New Point(75, 170)) 'nombre del producto
        If IsDBNull(supplier_name) Then supplier_name = "NA"
        gfx.DrawString(supplier_name, verySmallFont, XBrushes.Black, New Point(75, 180))
        gfx.DrawString(quantity, veryBigFont, XBrushes.Black, New Point(230, 160))
        gfx.DrawLine(pen, New Point(5, 190), New Point(300, 190))

        Dim d As DateTime = DateTime.Now

        ' Reads the user_fullname column of the first row of the first table; with no rows this
        ' throws and nothing is saved or printed.
        gfx.DrawString(ds_userinfo.Tables(0).Rows(0).Item("user_fullname"), verySmallFont, XBrushes.Black, New Point(5, 200))
        ' The "u" pattern appends a Z but does not convert the local time to UTC.
        gfx.DrawString(d.ToString("u"), verySmallFont, XBrushes.Black, New Point(75, 200))


        ' The graphics object is released before Save so that all drawing is committed to the
        ' page.
        gfx.Dispose()

        document.SetLicenseInfo("companyName", "licenseKey")

        ' Print below reads this same saved file, so the save must finish first.
        document.Save(filePath & "\" & fileName)
        Dim printerName As String

        Dim pdfPrint As PdfPrint = New PdfPrint("demoCompany", "demoKey")
        Dim pdfFilename As String = filePath & "\" & fileName
        pdfPrint.Copies = 1
        pdfPrint.IsLandscape = True
        ' scale type;
        pdfPrint.Scale = PdfPrint.ScaleTypes.ScaleToFit
        ' boolean type
        pdfPrint.IsContentCentered = True

        ' A new PrinterSettings reports the system default printer; if reading it throws, the name
        ' becomes an empty string and Print still runs with it.
        Dim settings As PrinterSettings = New PrinterSettings()
        Try
            printerName = settings.PrinterName
        Catch ex As Exception
            printerName = ""
        Finally
            settings = Nothing
        End Try

        pdfPrint.PrinterName = printerName

        ' Print returns a status instead of throwing, and the branch below checks it.
        Dim status As PdfPrint.Status = pdfPrint.Print(pdfFilename)

        ' StatusOK does nothing; any other status is shown to the user by name and the sub simply
        ' returns.
        If status = PdfPrint.Status.StatusOK Then
        Else
            MsgBox("No se pudo imprimir la etiqueta: " & status.ToString(), vbInformation, "Aviso")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as _getPTK_Laser, but the product block is built from KitItems grid rows.
    ''' Locations come from array_location_name instead of a single location, and the footer moves
    ''' down with the number of printed items.
    ''' </summary>
    Public Sub _getPTK_KIT_Laser(sale_order_id, sale_order_detail_id, customer_id, reference_order_number, seller_sku, product_name, supplier_name, date_add, quantity, carrier_name, tracking_number, shipping_recipient, KitItems, array_location_name)

        sale_order_id = "0" & sale_order_id

        _generateBarCode(sale_order_id)

        Dim filePath As String = "C:\MerchantExportCBT\ptk"
        Dim fileName As String = "ptk_" & sale_order_id & ".pdf"
        If Not Directory.Exists(filePath) Then Directory.CreateDirectory(filePath)

        'Create new PDF document
        Dim document As PdfDocument = New PdfDocument

        ' Create fonts and pen
        Dim barcodeFont As XFont = New XFont("Code 128", 70)
        Dim verySmallFont As XFont = New XFont("Arial", 6)
        Dim smallFont As XFont = New XFont("Arial", 9)
        Dim bigFont As XFont = New XFont("Arial", 12)
        Dim veryBigFont As XFont = New XFont("Arial", 15)
        Dim boldpen As XPen = New XPen(Color.Black, 3) 'per line
        Dim pen As XPen = New XPen(Color.Black, 1) 'per line
        Dim thinpen As XPen = New XPen(Color.Black, 0.5) 'per line

        ' Create new PDF page
        Dim page As PdfPage = document.AddPage()
        page.Orientation = PageOrientation.Landscape
        page.Size = PageSize.A7_105_x_148

        ' Get graphics object for drawing on the page
        Dim gfx As XGraphics = XGraphics.FromPdfPage(page)
        Dim objImage As XImage

        'print barcode image
        objImage = XImage.FromFile("C:\MerchantExportCBT\barcodes\bc_" & sale_order_id & ".jpg")
        ' Here the barcode is drawn at y -40, while the single-product label uses -60.
        gfx.DrawImage(objImage, New Point(5, -40))
        objImage.Dispose()

        'sale_order_date
        Dim date_add_str As String
        date_add_str = String.Format("{0:yyyy-MM-dd}", date_add)
        gfx.DrawString("*" & date_add_str & "*", smallFont, XBrushes.Black, New Point(150, -40))

        Dim customer_str As String, customer_abbr As String

        ' This chain has no branches for ids 96, 100 and 102, so those customers print "OT" on kit
        ' labels.
        If customer_id = 14 Then
            customer_str = "GP"
            customer_abbr = "Groupon"
        ElseIf customer_id = 20 Then
            customer_str = "FB"
            customer_abbr = "Facebook"
        ElseIf customer_id = 23 Then
            customer_str = "LN"
            customer_abbr = "Linio"
        ElseIf customer_id = 27 Then
            customer_str = "ML"
            customer_abbr = "Mercadolibre"
        ElseIf customer_id = 53 Then
            customer_str = "AZ"
            customer_abbr = "Amazon"
        ElseIf customer_id = 80 Then
            customer_str = "CS"
            customer_abbr = "Claroshop"
        ElseIf customer_id = 81 Then
            customer_str = "WM"
            customer_abbr = "Walmart"
        Else
            customer_str = "OT"
            customer_abbr = "Groupon"
        End If

        gfx.DrawString("* " & reference_order_number & "*", smallFont, XBrushes.Black, New Point(150, -30))
        gfx.DrawString(customer_str, bigFont, XBrushes.Black, New Point(150, -10))
        If IsDBNull(carrier_name) Then carrier_name = "NA"
        gfx.DrawString(carrier_name, smallFont, XBrushes.Black, New Point(150, 0))
        If IsDBNull(tracking_number) Then tracking_number = "NA"
        gfx.DrawString(tracking_number, smallFont, XBrushes.Black, New Point(150, 15))
        gfx.DrawLine(pen, New Point(5, 30), New Point(300, 30))


        'Print Reference----------------------------------------------------------------------------
        gfx.DrawString("Informacion del Cliente", bigFont, XBrushes.Black, New Point(5, 60))
        If IsDBNull(shipping_recipient) Then shipping_recipient = "NA"
        gfx.DrawString(shipping_recipient, bigFont, XBrushes.Black, New Point(5, 80))
        gfx.DrawLine(pen, New Point(5, 100), New Point(300, 100))

        '-----------------------Table Contents---------------------------------------
        gfx.DrawString("Informacion del Kit", bigFont, XBrushes.Black, New Point(5, 120))
        gfx.DrawString("Ubicacion", smallFont, XBrushes.Black, New Point(5, 140))
        gfx.DrawString("Item", smallFont, XBrushes.Black, New Point(75, 140))
        gfx.DrawString("Cantidad", smallFont, XBrushes.Black, New Point(200, 140))
        gfx.DrawLine(pen, New Point(5, 145), New Point(300, 145))

        ' Vertical position of the current kit item; it starts just below the header rule at 145.
        Dim line_kits As Integer = 160

        ' KitItems is read through Rows, Cells and Value. array_location_name is indexed by the
        ' grid row index i, so it needs one entry per grid row, including unchecked rows.
        For i = 0 To KitItems.Rows.Count - 1
            ' Only rows whose chk_kit cell holds True are drawn; unchecked rows leave line_kits
            ' unchanged.
            If KitItems.Rows(i).Cells("chk_kit").Value Then
                gfx.DrawString(array_location_name(i), smallFont, XBrushes.Black, New Point(5, line_kits))
                gfx.DrawString(KitItems.Rows(i).Cells("kit_seller_sku").Value, bigFont, XBrushes.Black, New Point(75, line_kits))
                gfx.DrawString(KitItems.Rows(i).Cells("kit_product_name").Value, verySmallFont, XBrushes.Black, New Point(75, line_kits + 10)) 'nombre del producto
                gfx.DrawString(KitItems.Rows(i).Cells("kit_supplier_name").Value, verySmallFont, XBrushes.Black, New Point(75, line_kits + 20))
                gfx.DrawString(KitItems.Rows(i).Cells("kit_quantity").Value, veryBigFont, XBrushes.Black, New Point(230, line_kits))
                ' Each item has a thin separator 30 points below its first line, under the product
                ' and supplier lines at +10 and +20.
                gfx.DrawLine(thinpen, New Point(5, line_kits + 30), New Point(300, line_kits + 30))
                ' Each printed item takes 50 points. With two checked rows, items start at 160 and
                ' 210, and the footer lands at 260 + 5 = 265.
                line_kits = line_kits + 50
            End If
        Next


        Dim d As DateTime = DateTime.Now

        ' The footer follows the last printed item rather than a fixed y, so it stays below a
        ' variable-length list.
        gfx.DrawString(ds_userinfo.Tables(0).Rows(0).Item("user_fullname"), verySmallFont, XBrushes.Black, New Point(5, line_kits + 5))
        gfx.DrawString(d.ToString("u"), verySmallFont, XBrushes.Black, New Point(75, line_kits + 5))

        gfx.Dispose()

        document.SetLicenseInfo("companyName", "licenseKey")

        document.Save(filePath & "\" & fileName)
        Dim printerName As String

        Dim pdfPrint As PdfPrint = New PdfPrint("demoCompany", "demoKey")
        Dim pdfFilename As String = filePath & "\" & fileName
        pdfPrint.Copies = 1
        pdfPrint.IsLandscape = True
        ' scale type;
        pdfPrint.Scale = PdfPrint.ScaleTypes.ScaleToFit
        ' boolean type
        pdfPrint.IsContentCentered = True

        Dim settings As PrinterSettings = New PrinterSettings()
        Try
            printerName = settings.PrinterName
        Catch ex As Exception
            printerName = ""
        Finally
            ' The settings reference is cleared whether or not reading the name succeeded.
            settings = Nothing
        End Try

        pdfPrint.PrinterName = printerName

        Dim status As PdfPrint.Status = pdfPrint.Print(pdfFilename)

        ' As in the single-product label, only a non-OK status reaches the user, through a message
        ' box.
        If status = PdfPrint.Status.StatusOK Then
        Else
            MsgBox("No se pudo imprimir la etiqueta: " & status.ToString(), vbInformation, "Aviso")
        End If

    End Sub

#End Region

End Module
