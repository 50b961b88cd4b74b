' Builds warehouse printouts as Letter-size landscape PDFs, saves each under a fixed local folder
' and sends it straight to the default printer. Shipment manifests and picking lists are split
' into pages of at most 45 rows, and each page is saved and printed as its own file. The picking
' list queries per-SKU quantities for a batch, while the manifest draws from a DataSet the caller
' supplies. The separator routine prints one page for a single product. All three follow the same
' steps: draw with XGraphics, dispose it, save, then print and report a failed status in a message
' box.
Imports MySqlConnector
Imports PdfEdit
Imports PdfPrintingNet
Imports System.Drawing.Printing
Partial Module ModelWarehouse


    ''' <summary>
    ''' Expects dataset_list.Tables(0) to have date_created, tracking_number and carrier_name
    ''' columns. The carrier_name and batch arguments only go into the file name and footer, so rows
    ''' are printed as given.
    ''' </summary>
    Public Sub _printShipmentManifest(carrier_name, batch, dataset_list)

        Dim page_count As Integer
        ' Zero-based index of the last page: with 100 rows, (100 - 1) \ 45 = 2, so pages 0, 1 and
        ' 2 hold rows 0-44, 45-89 and 90-99. With no rows, -1 \ 45 truncates to 0, so one page
        ' with headers only is still made and printed.
        page_count = (dataset_list.Tables(0).Rows.Count - 1) \ 45
        ' file_idx is the next row to draw and lives outside the page loop, so each page resumes
        ' where the previous one stopped. count_idx counts rows on the current page.
        Dim file_idx As Integer = 0
        Dim count_idx As Integer = 0
        For ZZ As Integer = 0 To page_count
            Dim dia As String = "C:\MerchantExportCBT\" ' almacen folder

            ' The page index keeps each page's file name distinct; rerunning the same carrier and
            ' batch produces the same names again.
            Dim namefile_ As String = "shipment_manifest_" & carrier_name & "_" & batch & "_" & ZZ & ".pdf"

            If (Not System.IO.Directory.Exists(dia)) Then System.IO.Directory.CreateDirectory(dia)

            Dim output_path, filename As String

            Dim doc As New Pdf.PdfDocument() ' object instance

            Dim font_tiny As New Drawing.XFont("Arial", 6)
            Dim font_ As New Drawing.XFont("Arial", 9)
            Dim font_2 As New Drawing.XFont("Arial", 12)
            Dim font__ As New Drawing.XFont("Arial", 15)
            Dim strongBlackPen As New Drawing.XPen(Color.Black, 3)

            Dim blackPen As New Drawing.XPen(Color.Black, 1)

            Dim page As Pdf.PdfPage
            page = doc.AddPage()
            page.Orientation = PageOrientation.Landscape
            page.Size = PageSize.Letter
            Dim gfx As Drawing.XGraphics = Drawing.XGraphics.FromPdfPage(page)
            Dim TextQTY As String
            Dim Text_1 As String
            Dim _y As Integer
            ' Rows start at y = -115 and step down by 15 points, so the 45th row sits at -115 +
            ' 44*15 = 545, just above the footer rule at 575.
            _y = -115
            Dim x_ As Integer = 15

            Dim datenow As String = String.Format("{0:yyyy-MM-dd H:mm:ss}", DateTime.Now.AddDays(0))

            ' Total is the row count of the whole dataset, not of this page. Both page numbers are
            ' zero-based, so the last of three pages reads "Pag: 2 de 2".
            gfx.DrawString("Total: " & dataset_list.Tables(0).Rows.Count & " / Pag: " & ZZ & " de " & page_count, font_, Drawing.XBrushes.Black, New Point(15, -150))

            gfx.DrawString("*" & datenow & "*", font_, Drawing.XBrushes.Black, New Point(450, -150))

            gfx.DrawLine(blackPen, New System.Drawing.Point(5, -145), New System.Drawing.Point(600, -145))
            gfx.DrawString("Fecha", font_, Drawing.XBrushes.Black, New Point(25, -135))
            gfx.DrawString("#Guia", font_, Drawing.XBrushes.Black, New Point(140, -135))
            gfx.DrawString("Paqueteria", font_, Drawing.XBrushes.Black, New Point(300, -135))
            gfx.DrawLine(blackPen, New System.Drawing.Point(10, -125), New System.Drawing.Point(600, -125))
            ' Starts at the shared file_idx rather than 0. The loop ends either at the last row or
            ' after 45 rows through Exit For.
            For i As Integer = file_idx To dataset_list.Tables(0).Rows.Count - 1
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("date_created").ToString(), font_, Drawing.XBrushes.Black, New Point(15, _y))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("tracking_number"), font_, Drawing.XBrushes.Black, New Point(145, _y))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("carrier_name"), font_, Drawing.XBrushes.Black, New Point(300, _y))

                gfx.DrawLine(blackPen, New System.Drawing.Point(x_, _y + 5), New System.Drawing.Point(600, _y + 5))
                _y = _y + 15
                count_idx = count_idx + 1
                file_idx = file_idx + 1

                ' Resetting count_idx before leaving gives the next page a fresh 45-row limit,
                ' while file_idx already points at the first undrawn row.
                If count_idx >= 45 Then
                    count_idx = 0

                    Exit For

                End If
            Next

            gfx.DrawLine(blackPen, New System.Drawing.Point(5, 575), New System.Drawing.Point(600, 575))

            gfx.DrawString("Operador: ___________________________________       Placas: __________________________________", font_, Drawing.XBrushes.Black, New Point(11, 585))
            gfx.DrawString("Batch: " & batch, font_, Drawing.XBrushes.Black, New Point(500, 585))
            ' The user text is read from the email label on the main MDI form.
            gfx.DrawString("Usuario: " & FenroVan.MDIParent1.UserEmail_lbl.Text, font_, Drawing.XBrushes.Black, New Point(500, 600))

            ' Drawing on the page is closed before the document is saved.
            gfx.Dispose()
            doc.SetLicenseInfo("companyName", "licenseKey")
            doc.Save(dia & "\" & namefile_)

            ' Prints through PdfPrintingNet with one copy, the landscape flag off, no scaling and
            ' no centering, on the printer resolved by the next block.
            Dim valor As PdfPrintingNet.PdfPrint = New PdfPrintingNet.PdfPrint("demoCompany", "demoKey")
            output_path = dia & "\" & namefile_

            valor.Copies = 1
            valor.IsLandscape = False
            valor.Scale = PdfPrintingNet.PdfPrint.ScaleTypes.None
            valor.IsContentCentered = False
            ' A new PrinterSettings reports the system default printer. If reading its name
            ' throws, an empty name is passed on instead.
            Dim printers As New PrinterSettings
            Dim impresora As String

            Try
                impresora = printers.PrinterName
            Catch ex As Exception
                impresora = ""
            Finally
                printers = Nothing
            End Try

            valor.PrinterName = impresora

            ' impresionn
            Dim est As PdfPrintingNet.PdfPrint.Status = valor.Print(output_path)
            ' Only a non-OK status is reported. The message box blocks until it is dismissed, and
            ' then the loop moves on to the next page either way.
            If est = PdfPrintingNet.PdfPrint.Status.OK Then
            Else
                MsgBox("No se pudo imprimir " & output_path & ": " & est.ToString(), MsgBoxStyle.Information, "Error")
            End If

        Next

    End Sub
    ''' <summary>
    ''' Looks up the batch's lines itself and prints one PDF per 45 rows, with the same paging as
    ''' the manifest.
    ''' </summary>
    Public Sub _printPickingList(batch)

        Dim errMessage As String
        Dim sqlcmd As New MySqlCommand()
        ' Groups the view's rows by seller_sku and sums kit_qty into cont, so each SKU appears
        ' once per batch with its total pieces, ordered by product name.
        sqlcmd.CommandText =
                            "SELECT
                                    a.product_id,
	                                a.seller_sku,
                                    a.product_name,
                                    a.warehouse_name,
	                                Sum( a.kit_qty ) AS cont 
                                FROM
	                                mu_v_picking_list_info AS a WHERE a.batch = @batch GROUP BY
	                                a.seller_sku 
                                ORDER BY
	                                a.product_name ASC;"
        ' The batch is bound as a parameter instead of being joined into the SQL text.
        sqlcmd.Parameters.AddWithValue("@batch", batch)
        ' Only Tables(0) of the returned DataSet is read. page_count uses the same arithmetic as
        ' the manifest: for example, 46 rows give 45 \ 45 = 1, so there are pages 0 and 1.
        Dim data_list As DataSet = _GetDataSet(sqlcmd, "batch_ds")
        Dim page_count As Integer = (data_list.Tables(0).Rows.Count - 1) \ 45

        Dim file_idx As Integer = 0
        Dim count_idx As Integer = 0
        For ZZ As Integer = 0 To page_count
            Dim dia As String = "C:\MerchantExportCBT\" ' almacen folder
            Dim namefile_ As String = "picking_list_" & batch & "_" & ZZ & ".pdf"
            If (Not System.IO.Directory.Exists(dia)) Then System.IO.Directory.CreateDirectory(dia)

            Dim output_path, filename As String

            Dim doc As New Pdf.PdfDocument() ' object instance

            Dim font_tiny As New Drawing.XFont("Arial", 6)
            Dim font_ As New Drawing.XFont("Arial", 9)
            Dim font_2 As New Drawing.XFont("Arial", 12)
            Dim font__ As New Drawing.XFont("Arial", 15)
            Dim strongBlackPen As New Drawing.XPen(Color.Black, 3)

            Dim blackPen As New Drawing.XPen(Color.Black, 1)

            Dim page As Pdf.PdfPage
            page = doc.AddPage()
            page.Orientation = PageOrientation.Landscape
            page.Size = PageSize.Letter
            Dim gfx As Drawing.XGraphics = Drawing.XGraphics.FromPdfPage(page)
            Dim TextQTY As String
            Dim Text_1 As String
            Dim _y As Integer
            _y = -115
            Dim x_ As Integer = 15

            Dim datenow As String = String.Format("{0:yyyy-MM-dd H:mm:ss}", DateTime.Now.AddDays(0))

            gfx.DrawString("Total: " & data_list.Tables(0).Rows.Count & " / Pag: " & ZZ & " de " & page_count, font_, Drawing.XBrushes.Black, New Point(15, -150))

            gfx.DrawString("*" & datenow & "*", font_, Drawing.XBrushes.Black, New Point(450, -150))

            gfx.DrawLine(blackPen, New System.Drawing.Point(5, -145), New System.Drawing.Point(600, -145))
            gfx.DrawString("Sku", font_, Drawing.XBrushes.Black, New Point(25, -135))
            gfx.DrawString("SellerSku", font_, Drawing.XBrushes.Black, New Point(70, -135))
            gfx.DrawString("Item", font_, Drawing.XBrushes.Black, New Point(190, -135))
            gfx.DrawString("Piezas", font_, Drawing.XBrushes.Black, New Point(490, -135))
            gfx.DrawLine(blackPen, New System.Drawing.Point(10, -125), New System.Drawing.Point(600, -125))
            ' sum_ is declared inside the page loop, so it totals pieces for this page only. The
            ' header Total, by contrast, counts SKU rows across the whole batch.
            Dim sum_ As Integer = 0
            For i As Integer = file_idx To data_list.Tables(0).Rows.Count - 1
                gfx.DrawString(data_list.Tables(0).Rows(i).Item("seller_sku").ToString(), font_, Drawing.XBrushes.Black, New Point(15, _y))
                gfx.DrawString(data_list.Tables(0).Rows(i).Item("product_name"), font_, Drawing.XBrushes.Black, New Point(145, _y))
                gfx.DrawString(data_list.Tables(0).Rows(i).Item("cont"), font_, Drawing.XBrushes.Black, New Point(450, _y))

                gfx.DrawLine(blackPen, New System.Drawing.Point(x_, _y + 5), New System.Drawing.Point(600, _y + 5))
                ' cont comes back untyped from the DataRow and is converted to a number by the
                ' addition.
                sum_ = sum_ + data_list.Tables(0).Rows(i).Item("cont")
                _y = _y + 15
                count_idx = count_idx + 1
                file_idx = file_idx + 1

                If count_idx >= 45 Then
                    count_idx = 0

                    Exit For

                End If
            Next

            gfx.DrawLine(blackPen, New System.Drawing.Point(5, 575), New System.Drawing.Point(600, 575))

            ' Printed near the Piezas column as this page's subtotal of pieces.
            gfx.DrawString(sum_, font_, Drawing.XBrushes.Black, New Point(450, 585))
            gfx.DrawString("Batch: " & batch, font_, Drawing.XBrushes.Black, New Point(500, 585))
            gfx.DrawString("Imprimio: " & FenroVan.MDIParent1.UserEmail_lbl.Text, font_, Drawing.XBrushes.Black, New Point(500, 600))

            gfx.Dispose()
            doc.SetLicenseInfo("companyName", "licenseKey")
            doc.Save(dia & "\" & namefile_)

            Dim valor As PdfPrintingNet.PdfPrint = New PdfPrintingNet.PdfPrint("demoCompany", "demoKey")
            output_path = dia & "\" & namefile_

            valor.Copies = 1
            valor.IsLandscape = False
            valor.Scale = PdfPrintingNet.PdfPrint.ScaleTypes.None
            valor.IsContentCentered = False
            Dim printers As New PrinterSettings
            Dim impresora As String

            Try
                impresora = printers.PrinterName
            Catch ex As Exception
                impresora = ""
            Finally
                printers = Nothing
            End Try

            valor.PrinterName = impresora

            ' impresionn
            Dim est As PdfPrintingNet.PdfPrint.Status = valor.Print(output_path)
            If est = PdfPrintingNet.PdfPrint.Status.OK Then
            Else
                MsgBox("No se pudo imprimir " & output_path & ": " & est.ToString(), MsgBoxStyle.Information, "Error")
            End If

        Next

    End Sub

    ' print picking_list separator
    Public Sub _printSeparatorPickingList(product_id, seller_sku, cont, batch)

        ' Makes a single-page sheet for one product, with no paging and no database access; every
        ' value comes from the arguments.
        Dim dia As String = "C:\MerchantExportCBT\" ' almacen folder
        ' The file name uses product_id and batch, so a second call for the same pair produces the
        ' same name.
        Dim namefile_ As String = "separdor_" & product_id & "_" & batch & ".pdf"
        If (Not System.IO.Directory.Exists(dia)) Then System.IO.Directory.CreateDirectory(dia)

        Dim output_path, filename As String

        Dim doc As New Pdf.PdfDocument() ' object instance

        Dim font_tiny As New Drawing.XFont("Arial", 6)
        Dim font As New Drawing.XFont("Arial", 9)
        Dim font_2 As New Drawing.XFont("Arial", 12)
        Dim font__ As New Drawing.XFont("Arial", 15)
        Dim font__1 As New Drawing.XFont("Arial", 50)
        Dim strongBlackPen As New Drawing.XPen(Color.Black, 3)

        Dim blackPen As New Drawing.XPen(Color.Black, 1)

        Dim page As Pdf.PdfPage
        page = doc.AddPage()
        page.Orientation = PageOrientation.Landscape
        page.Size = PageSize.Letter
        Dim gfx As Drawing.XGraphics = Drawing.XGraphics.FromPdfPage(page)
        Dim TextQTY As String
        Dim Text_1 As String

        Dim datenow As String = String.Format("{0:yyyy-MM-dd H:mm:ss}", DateTime.Now.AddDays(0))

        ' The same cont argument appears both here in the header Total and on the small line under
        ' the product id.
        gfx.DrawString("Total: " & cont, font, Drawing.XBrushes.Black, New Point(15, -150))

        gfx.DrawString("*" & datenow & "*", font, Drawing.XBrushes.Black, New Point(500, -150))

        gfx.DrawLine(blackPen, New System.Drawing.Point(5, -145), New System.Drawing.Point(600, -145))


        ' The seller SKU is drawn at 50 points as the sheet's main label, with the product id in
        ' parentheses and the count in smaller type beneath it.
        gfx.DrawString(seller_sku, font__1, Drawing.XBrushes.Black, New Point(140, 350))

        gfx.DrawString("(" & product_id & ")", font__, Drawing.XBrushes.Black, New Point(140, 360))
        gfx.DrawString(cont, font, Drawing.XBrushes.Black, New Point(140, 370))

        gfx.DrawLine(blackPen, New System.Drawing.Point(5, 575), New System.Drawing.Point(600, 575))
        gfx.DrawString("Batch: " & batch, font, Drawing.XBrushes.Black, New Point(500, 585))
        gfx.Dispose()
        doc.SetLicenseInfo("companyName", "licenseKey")
        doc.Save(dia & "\" & namefile_)

        Dim valor As PdfPrintingNet.PdfPrint = New PdfPrintingNet.PdfPrint("demoCompany", "demoKey")
        output_path = dia & "\" & namefile_

        valor.Copies = 1
        valor.IsLandscape = False
        valor.Scale = PdfPrintingNet.PdfPrint.ScaleTypes.None
        valor.IsContentCentered = False
        Dim printers As New PrinterSettings
        Dim impresora As String

        Try
            impresora = printers.PrinterName
        Catch ex As Exception
            impresora = ""
        Finally
            printers = Nothing
        End Try

        valor.PrinterName = impresora

        ' impresionn
        Dim est As PdfPrintingNet.PdfPrint.Status = valor.Print(output_path)
        ' As in the other routines, only a failed print is reported to the user.
        If est = PdfPrintingNet.PdfPrint.Status.OK Then
        Else
            MsgBox("No se pudo imprimir " & output_path & ": " & est.ToString(), MsgBoxStyle.Information, "Error")
        End If


    End Sub
End Module
