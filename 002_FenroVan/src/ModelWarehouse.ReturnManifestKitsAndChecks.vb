' Prints package return manifests as paged PDFs, assigns stock to kit orders, and runs small
' database checks. The manifest routine splits the first table of a dataset into pages of 45 rows,
' saves each page as its own landscape PDF and sends it to the default printer. Kit assignment
' first confirms through _CanPrint that the order still has a detail row at status 1, checks stock
' for every kit component, then moves stock, updates the order and, for some customers, downloads
' and prints a carrier label. The remaining functions each run one scalar query through
' _execScalar and turn the count or flag into a Boolean or Integer.
Imports System.Drawing.Printing

Partial Module ModelWarehouse


    ''' <summary>
    ''' Builds one PDF file per page; no_rows keeps the next unprinted row index across pages, so
    ''' each page resumes where the previous one stopped.
    ''' </summary>
    Public Sub _printPackageReturnManifest(carrier_name, batch, dataset_list)
        Dim conta As Integer = 0
        ' Despite its name this is the last zero-based page index, (Count - 1) \ 45: 90 rows give
        ' 1 (two pages) and 91 rows give 2 (three pages). With no rows, -1 \ 45 truncates to 0, so
        ' one page with only the header and footer is still printed.
        Dim no_rows_per_page As Integer = CInt((dataset_list.Tables(0).Rows.Count - 1) \ 45)
        Dim no_rows As Integer = 0

        ' The loop bound is inclusive, so the page count is no_rows_per_page + 1, and the header's
        ' "Pag: h de n" shows both numbers zero-based.
        For h = 0 To no_rows_per_page
            Dim filepath As String = "C:\MerchantExportGARTELIX\"
            ' The page index h is part of the file name, so each page of a batch is saved and
            ' printed as a separate file.
            Dim filename As String = "_" & carrier_name & "_" & batch & "_" & h & ".pdf"

            If Not System.IO.Directory.Exists(filepath) Then
                System.IO.Directory.CreateDirectory(filepath)
            End If

            ' Create New instance of PDF document.
            Dim doc As New PdfEdit.Pdf.PdfDocument()

            ' Creates font object to draw with.
            Dim xfont As New PdfEdit.Drawing.XFont("Arial", 6)
            Dim xfont8 As New PdfEdit.Drawing.XFont("Arial", 9)
            Dim xfont2 As New PdfEdit.Drawing.XFont("Arial", 12)
            Dim xfont3 As New PdfEdit.Drawing.XFont("Arial", 15)

            ' Creates pens to draw with.
            Dim pen As New PdfEdit.Drawing.XPen(Drawing.Color.Black, 3)
            Dim pen2 As New PdfEdit.Drawing.XPen(Drawing.Color.Black, 1)

            ' Create new page within PDF Document object.
            Dim page As PdfEdit.Pdf.PdfPage = doc.AddPage()
            page.Orientation = PdfEdit.PageOrientation.Landscape
            page.Size = PdfEdit.PageSize.Letter

            ' Create new drawing from PdfPage object. This is similar to creating a graphics object to draw with.
            Dim gfx As PdfEdit.Drawing.XGraphics = PdfEdit.Drawing.XGraphics.FromPdfPage(page)

            ' x is the vertical position of the current row and steps 15 per row: the 45th row
            ' lands at -115 + 44 * 15 = 545, above the footer line at 575.
            Dim x = -115
            Dim y = 15

            ' AddDays(0) leaves the current time unchanged; this timestamp is printed in the page
            ' header.
            Dim cod_sales_date As String = String.Format("{0:yyyy-MM-dd H:mm:ss}", DateTime.Now.AddDays(0))
            gfx.DrawString("Total: " & dataset_list.Tables(0).Rows.Count & " / Pag: " & h & " de " & no_rows_per_page, xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(15, -150))
            gfx.DrawString("*" & cod_sales_date & "*", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(500, -150))
            gfx.DrawLine(pen2, New Point(5, -145), New Point(600, -145))

            gfx.DrawString("Fecha", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(25, -135))
            gfx.DrawString("Pedido", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(140, -135))
            gfx.DrawString("Sku", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(215, -135))
            gfx.DrawString("#Guia", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(345, -135))
            gfx.DrawString("Paqueteria", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(510, -135))
            gfx.DrawLine(pen2, New Point(10, -125), New Point(600, -125))

            ' Starts at no_rows rather than 0, so rows already printed on earlier pages are
            ' skipped.
            For i = no_rows To dataset_list.Tables(0).Rows.Count - 1
                gfx.DrawString(dataset_list.Tables(0).Rows(i)("date_created").ToString(), xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(15, x))
                ' The order and SKU columns get a fixed "---" placeholder instead of data.
                gfx.DrawString("---", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(145, x))
                gfx.DrawString("---", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(200, x))
                gfx.DrawString(dataset_list.Tables(0).Rows(i)("tracking_number"), xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(340, x))
                gfx.DrawString(dataset_list.Tables(0).Rows(i)("carrier_name"), xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(510, x))

                gfx.DrawLine(pen2, New Point(15, x + 5), New Point(600, x + 5))
                x = x + 15
                conta = conta + 1
                no_rows = no_rows + 1
                ' After 45 rows on this page the counter resets and the loop exits; the next page
                ' continues from no_rows.
                If conta >= 45 Then
                    conta = 0
                    Exit For
                End If
            Next

            gfx.DrawLine(pen2, New Point(5, 575), New Point(600, 575))
            gfx.DrawString("Operador: ___________________________________       Placas: __________________________________", xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(11, 585))
            gfx.DrawString("Batch: " & batch, xfont8, PdfEdit.Drawing.XBrushes.Black, New Point(500, 585))

            ' The graphics object is disposed before the document is saved.
            gfx.Dispose()

            ' Sets the license key provided. Used for full versions.
            doc.SetLicenseInfo("companyName", "licenseKey")

            ' Actually saves the PDF document.
            doc.Save(filepath & "\" & filename)

            ' Each saved page file is printed as one copy, scaled to fit the printable area.
            Dim pp As New PdfPrintingNet.PdfPrint("demoCompany", "demoKey")
            Dim PDFFileName As String = filepath & "\" & filename
            Dim result As PdfPrintingNet.PdfPrint.Status
            pp.Copies = 1
            pp.IsLandscape = False
            pp.Scale = PdfPrintingNet.PdfPrint.ScaleTypes.FitToPrintableArea
            pp.IsContentCentered = False
            Dim ps As New PrinterSettings()
            Dim defaultPrinterName As String
            ' An exception while reading the default printer name is caught, so printing is still
            ' attempted with the fallback name.
            Try
                defaultPrinterName = ps.PrinterName
            Catch ex As Exception
                defaultPrinterName = ""
            Finally
                ps = Nothing
            End Try
            pp.PrinterName = defaultPrinterName

            result = pp.Print(PDFFileName)
            ' Only a non-OK status is reported; the loop goes on to the next page in either case.
            If result = PdfPrintingNet.PdfPrint.Status.OK Then
            Else
                MsgBox("No se pudo imprimir el manifiesto " & PDFFileName & ": " & result.ToString(), MsgBoxStyle.Information, "Error")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Assigns stock for every component of a kit order, sets the order to status 6, records the
    ''' locations used and, for customers 23, 86 and 87, downloads and prints a shipping label.
    ''' </summary>
    Public Sub _asignarKit_2(sale_order_id As String, sale_order_detail_id As String, customer_id As Integer, carrier_name As String, reference_order_number As String, supplier_name As String,
                           date_add As Object, tracking_number As String, shipping_id_number As String, product_id As Integer, seller_sku As String, product_name As String, quantity As Integer,
                           shipping_recipient As String, KitItems As DataSet, source_location_id As Integer)



        ' _CanPrint is true only while some detail row of the order is at status 1, so a second
        ' assignment of the same order stops here.
        If Not _CanPrint(sale_order_id) Then
            MsgBox("Wohaa ...tranquilo tigre... este pedido ya fue asignado, no lo puedes volver a asignar", MsgBoxStyle.Information, "Error")
            Exit Sub
        End If

        Dim ds_5_ As DataSet
        Dim numrows_5_ As Integer
        Dim locationArray As New ArrayList
        Dim rackId As Integer = 0
        Dim rackLocationStr As String = "0"
        Dim scannedBarcodeProductIdStr As String = "0"

        Dim rackBarcode As String = ""

        ' Every component is checked before any stock is moved. The amount needed is the per-kit
        ' quantity times the order quantity, for example 2 per kit × 3 kits = 6.
        For Each RowKit As DataRow In KitItems.Tables(0).Rows
            'verifica si hay stock suficiente para este pedido, antes de guardar

            ds_5_ = _getLocation(source_location_id, RowKit("P_kit_product_id"), RowKit("P_quantity") * quantity)
            numrows_5_ = ds_5_.Tables(0).Rows.Count
            If numrows_5_ <= 0 Then
                MsgBox("Yijaaa Vaquero!!!... no se puede asginar este pedido porque no hay stock suficiente", MsgBoxStyle.Information, "Error")
                Exit Sub
            End If
        Next

        ' The lookup is repeated here because its first returned row supplies the location,
        ' reference and name used for the move.
        For Each RowKit As DataRow In KitItems.Tables(0).Rows
            'verifica si hay stock suficiente para este pedido, antes de guardar

            ds_5_ = _getLocation(source_location_id, RowKit("P_kit_product_id"), RowKit("P_quantity") * quantity)
            numrows_5_ = ds_5_.Tables(0).Rows.Count
            If numrows_5_ <= 0 Then
                MsgBox("Yijaaa Vaquero!!!... no se puede asginar este pedido porque no hay stock suficiente", MsgBoxStyle.Information, "Error")
                Exit Sub
            End If

            ' rackBarcode collects one location id per component with a trailing comma, for
            ' example "12,15,". After the loop rackId holds only the last component's location,
            ' which is passed to _updSaleOrderDropshipping.
            rackId = ds_5_.Tables(0).Rows(0).Item("location_id")
            rackBarcode = rackBarcode & CStr(rackId) & ","

            'SAVE col stock
            Dim _concatenate_ As String
            ' Entries are added in kit-row order as "reference/location_name" and passed on to
            ' _getPTK_KIT_Laser_2.
            _concatenate_ = ds_5_.Tables(0).Rows(0).Item("reference") & "/" & ds_5_.Tables(0).Rows(0).Item("location_name")
            locationArray.Add(_concatenate_)
            scannedBarcodeProductIdStr = ds_5_.Tables(0).Rows(0).Item("barcode")
            'guarda el traslado

            _ProductStockUpdate(RowKit("P_kit_product_id"), RowKit("P_quantity") * quantity, 3, sale_order_id,
                                sale_order_detail_id,
                                rackId, 1, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        Next

        ' The status changes only after every component's stock update has run.
        _updSaleOrderStatus(sale_order_id, sale_order_detail_id, 6)
        _updSaleOrderDropshipping(sale_order_id, rackId)
        _updateSaleOrderLocation_Kit(sale_order_id, rackBarcode)
        _getPTK_KIT_Laser_2(sale_order_id, sale_order_detail_id, customer_id, reference_order_number, seller_sku, product_name, supplier_name,
                    date_add, quantity, carrier_name, tracking_number, shipping_recipient, KitItems, locationArray)

        ' Customer 27 prints no label; 23 prints with style "1-1" only when the download succeeds;
        ' 86 and 87 pick a style from the carrier name.
        Select Case customer_id
            Case 27
            Case 23
                If _download_LNLabel(sale_order_id, sale_order_detail_id, "NA", shipping_id_number, reference_order_number) Then
                    _printLabel_Laser(sale_order_id, 2, "1-1", False)
                End If
            Case 86, 87  'meli
                If _download_MLLabel(sale_order_id, sale_order_detail_id, shipping_id_number, "NA", customer_id) Then
                    Dim label_style As String
                    Dim competitorLayout As Boolean
                    ' The branches are tested in order and the first match wins, and all except
                    ' the ESTAFETA test are case-sensitive. For example, "FedEx Express" matches
                    ' the FedEx branch and gets "2-2" with competitorLayout True, never "2-3".
                    ' Names that match no branch get "2-4".
                    If InStr(1, carrier_name, "Fedex", vbBinaryCompare) > 0 Or InStr(1, carrier_name, "FedEx", vbBinaryCompare) > 0 Then
                        label_style = "2-2"
                        competitorLayout = True
                    ElseIf InStr(1, carrier_name, "DHL", vbBinaryCompare) > 0 Then
                        label_style = "2-2"
                        competitorLayout = False
                    ElseIf InStr(1, carrier_name, "Express", vbBinaryCompare) > 0 Then
                        label_style = "2-3"
                        competitorLayout = False
                    ElseIf InStr(1, carrier_name, "UPS", vbBinaryCompare) > 0 Or InStr(1, carrier_name, "UPS", vbBinaryCompare) > 0 Then
                        label_style = "2-2"
                        competitorLayout = True
                    ElseIf carrier_name.ToString().StartsWith("MEL") Then
                        label_style = "1-1"
                        competitorLayout = False
                    ElseIf carrier_name.ToString().IndexOf("ESTAFETA", StringComparison.CurrentCultureIgnoreCase) >= 0 Then
                        label_style = "1-1"
                        competitorLayout = False
                    Else
                        label_style = "2-4"
                        competitorLayout = False
                    End If
                    _printLabel_Laser(sale_order_id, 1, label_style, competitorLayout)
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Sums quantity over all product_location rows for the product and location, with ifnull
    ''' giving 0 when none exist. The result is true when that sum covers the request, so 5 on hand
    ''' for 5 requested returns True.
    ''' </summary>
    Function _inStock(product_id As Object, location_id As Object, qty_requested As Object) As Boolean
        Dim countStock As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT ifnull(sum(quantity),0) AS stock FROM product_location WHERE product_id= @product_id AND location_id = @location_id;"
        cmd.Parameters.AddWithValue("@product_id", product_id)
        cmd.Parameters.AddWithValue("@location_id", location_id)
        countStock = _execScalar(cmd)
        If countStock < qty_requested Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Counts detail rows of the order still at status 1; any such row allows printing.
    ''' </summary>
    Function _CanPrint(sale_order_id) As Boolean
        Dim countOrders As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT count(*) FROM sale_order_detail WHERE sale_order_id = @sale_order_id AND sale_order_status_id = 1 "
        cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        countOrders = _execScalar(cmd)
        If countOrders <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' The inverse of a presence check: true only when the order has no picking_list row yet.
    ''' </summary>
    Function _CanAddPickingList(sale_order_id) As Boolean
        Dim countList As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT count(*) FROM picking_list WHERE sale_order_id = @sale_order_id;"
        cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        countList = _execScalar(cmd)
        If countList <= 0 Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' True when at least one picking_list row carries this batch.
    ''' </summary>
    Function _CanPrintPickingList(batch) As Boolean
        Dim countList As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT count(*) FROM picking_list WHERE batch = @batch;"
        cmd.Parameters.AddWithValue("@batch", batch)
        countList = _execScalar(cmd)
        If countList <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Type 1 reads multiguia_flag and any other type reads multiguia_warranty_flag. A value at or
    ''' below zero is returned as 0; a positive value is returned unchanged.
    ''' </summary>
    Function _isMultiguia(sale_order_id, Optional type = 1) As Integer
        Dim no_pkgs As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        If type = 1 Then
            cmd.CommandText = "SELECT multiguia_flag FROM sale_order_header WHERE sale_order_id = @sale_order_id"
        Else
            cmd.CommandText = "SELECT multiguia_warranty_flag FROM sale_order_header WHERE sale_order_id = @sale_order_id"
        End If
        cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        no_pkgs = _execScalar(cmd)
        If no_pkgs <= 0 Then
            Return 0
        Else
            Return no_pkgs
        End If
    End Function

    ''' <summary>
    ''' Counts headers sharing this shipping_id_number; a single order returns False, and only two
    ''' or more make it a cart.
    ''' </summary>
    Function _isCart(cart_id) As Boolean
        Dim orderCount As Integer
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT count(*) FROM sale_order_header WHERE shipping_id_number = @cart_id"
        cmd.Parameters.AddWithValue("@cart_id", cart_id)
        orderCount = _execScalar(cmd)
        If orderCount <= 1 Then
            Return False
        Else
            Return True
        End If
    End Function

End Module
