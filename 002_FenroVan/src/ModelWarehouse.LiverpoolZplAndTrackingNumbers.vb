' Builds and prints shipping documents for sale orders. _getLPLabelZPL rewrites a stored ZPL label
' text file for a sale order, dropping graphic lines and adding order detail fields after a marker
' line. _getTrackingNumberBase64 fetches the newest stored base64 label from
' sale_order_tracking_number and writes it as a PDF in the same guias folder.
' _printTrackingNumberList renders a dataset of shipments as paginated landscape PDF manifests and
' sends each one to the default printer. The label functions return "0" on failure instead of
' throwing.
Imports MySqlConnector
Imports System.Drawing.Printing
Imports System.IO
Imports PdfEdit
Imports PdfEdit.Pdf
Imports PdfEdit.Drawing
Imports PdfPrintingNet

Partial Module ModelWarehouse


    ''' <summary>
    ''' Reads C:\MerchantExportCBT\guias\&lt;sale_order_id&gt;.txt and returns the rewritten ZPL;
    ''' path is only created as a directory and is not read.
    ''' </summary>
    Function _getLPLabelZPL(path, sale_order_id, reference, product_id, seller_sku, quantity) As String
        Dim zpl As String
        Dim consulta As New MySqlCommand
        If Not System.IO.Directory.Exists(path) Then
            System.IO.Directory.CreateDirectory(path)
        End If
        Dim ruta As String = "C:\MerchantExportCBT\guias"
        Dim file_name As String = sale_order_id & ".zpl"
        Dim file As String = sale_order_id & ".txt"
        file = ruta & "\" & file

        If Not System.IO.Directory.Exists(ruta) Then
            System.IO.Directory.CreateDirectory(ruta)
        End If
        Try
            ' A missing or unopenable file is caught by the outer handler, so the caller gets "0".
            Using reader = New StreamReader(file.ToString)
                Dim str As String
                Dim isEndfile As Boolean = False
                ' The first line seeds zpl without a trailing CR LF, unlike every line appended
                ' later.
                str = reader.ReadLine
                zpl = str
                Try

                    Dim temp As Boolean = False
                    ' Each pass prints the line read on the previous pass, then reads the next
                    ' one; end of file exits before any matching.
                    Do While str IsNot Nothing
                        Console.WriteLine(str)
                        str = reader.ReadLine
                        If IsNothing(str) Then
                            isEndfile = True
                            Exit Do
                        End If
                        ' Lines containing this ^GFB graphic command are dropped from the output.
                        If InStr(1, str, "^GFB,192,192,3", CompareMethod.Binary) > 0 Then
                            str = str
                        ElseIf temp OrElse InStr(1, str, "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS", CompareMethod.Binary) = 0 Then
                            zpl = zpl + (str + (ControlChars.Cr + ControlChars.Lf))
                        End If
                        ' Only the first marker line is expanded, with five extra ^FO fields for
                        ' SO, REFERENCE, SKU, SELLER_SKU and QTY placed 20 dots apart vertically,
                        ' from 882 to 962.
                        If Not temp Then
                            If InStr(1, str, "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS", CompareMethod.Binary) > 0 Then
                                zpl = zpl + (str.Replace("^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS", "^FO478,262^AdN,0,0^FWN^FH^FDBILL SENDER^FS ^FO360,882^AdN,0,0^FWN^FH^FDSO:" & sale_order_id & "^FS ^FO360,902^AdN,0,0^FWN^FH^FDREFERENCE:" & reference & "^FS ^FO360,922^AdN,0,0^FWN^FH^FDSKU:" & product_id & "^FS ^FO360,942^AdN,0,0^FWN^FH^FDSELLER_SKU:" & seller_sku & "^FS ^FO360,962^AdN,0,0^FWN^FH^FDQTY:" & quantity & "^FS") + (ControlChars.Cr + ControlChars.Lf))
                                temp = True
                            End If
                        End If
                    Loop
                    Return zpl
                Catch ex As Exception
                    ' A read error partway through returns the ZPL gathered so far rather than
                    ' "0".
                    Return zpl
                End Try
            End Using
        Catch e As Exception
            Return "0"
        End Try
    End Function

    ''' <summary>
    ''' Returns the newest stored base64 label for the order and label type, or "0". With flag set,
    ''' only rows that already have a tracking_number are considered.
    ''' </summary>
    Function _getTrackingNumberBase64(ByVal sale_order_id As String, ByVal label_type As String, Optional flag As Boolean = False) As String
        Dim consulta As New MySqlCommand
        If flag Then
            consulta.CommandText = "SELECT tracking_base64 FROM sale_order_tracking_number WHERE sale_order_id = @sale_order_id AND label_type = @label_type AND tracking_number is not null order by date_created DESC LIMIT 1;"
        Else
            consulta.CommandText = "SELECT tracking_base64 FROM sale_order_tracking_number WHERE sale_order_id = @sale_order_id AND label_type = @label_type order by date_created DESC LIMIT 1;"
        End If
        consulta.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        consulta.Parameters.AddWithValue("@label_type", label_type)
        Dim tracking_base64 = _execScalar(consulta)
        ' A NULL tracking_base64 column yields "0" before any file is written.
        If IsDBNull(tracking_base64) Then
            Return "0"
        End If
        Try
            ' Decodes the label and writes it as guias\<sale_order_id>.pdf; invalid base64 or a
            ' write failure lands in the catch and returns "0".
            System.IO.File.WriteAllBytes("C:\MerchantExportCBT\guias\" & sale_order_id & ".pdf", Convert.FromBase64String(tracking_base64))
            Dim pdf As New MerchantBLLWPF.Modelos.clsPDF
            Return tracking_base64
        Catch ex As Exception
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' Writes one PDF per 45 rows of dataset_list.Tables(0) and prints each page before building
    ''' the next.
    ''' </summary>
    Sub _printTrackingNumberList(carrier_name, batch, dataset_list)
        ' contador is the index of the last page. The loop runs contador + 1 times, so 100 rows
        ' give 2, which is 3 pages. 45 rows give 0, which is 1 page.
        Dim contador As Integer = (dataset_list.Tables(0).Rows.Count - 1) \ 45
        ' count counts rows on the current page and resets at 45, while count2 is the next row
        ' index and carries across pages. An empty table gives contador = (0 - 1) \ 45 = 0, so one
        ' header-only page is still produced.
        Dim count As Integer = 0
        Dim count2 As Integer = 0

        For l As Integer = 0 To contador
            Dim path As String = "C:\MerchantExportCBT\"
            Dim file_name As String = "_" & carrier_name & "_" & batch & "_" & l & ".pdf"

            If Not System.IO.Directory.Exists(path) Then
                System.IO.Directory.CreateDirectory(path)
            End If

            Dim doc As New PdfDocument
            Dim font6 As New XFont("Arial", 6)
            Dim font9 As New XFont("Arial", 9)
            Dim font12 As New XFont("Arial", 12)
            Dim font15 As New XFont("Arial", 15)
            Dim penNegrita As New XPen(Color.Black, 3)
            Dim pen1 As New XPen(Color.Black, 1)
            Dim pag As PdfPage = doc.AddPage
            pag.Orientation = PageOrientation.Landscape
            pag.Size = PageSize.Letter
            Dim gfx As XGraphics = XGraphics.FromPdfPage(pag)

            ' Rows start at y -115 and move down 15 each. The 45th row is drawn at -115 + 44 * 15
            ' = 545, with its rule at 550, above the footer line at 575.
            Dim y_line As Integer = -115
            Dim y_var As Integer = 15

            Dim currentDate As String = String.Format("{0:yyyy-MM-dd H:mm:ss}", System.DateTime.Now.AddDays(0))

            ' l and contador are zero-based, so 100 rows are labelled Pag 0 de 2, 1 de 2 and 2 de
            ' 2.
            gfx.DrawString("Total: " & dataset_list.Tables(0).Rows.Count & " / Pag: " & l & " de " & contador, font9, XBrushes.Black, New Point(15, -150))
            gfx.DrawString("*" & currentDate & "*", font9, XBrushes.Black, New Point(500, -150))
            gfx.DrawLine(pen1, New Point(5, -145), New Point(600, -145))
            gfx.DrawString("Fecha", font9, XBrushes.Black, New Point(25, -135))
            gfx.DrawString("Pedido", font9, XBrushes.Black, New Point(140, -135))
            gfx.DrawString("Sku", font9, XBrushes.Black, New Point(215, -135))
            gfx.DrawString("#Guia", font9, XBrushes.Black, New Point(345, -135))
            gfx.DrawString("Paqueteria", font9, XBrushes.Black, New Point(510, -135))

            gfx.DrawLine(pen1, New Point(10, -125), New Point(600, -125))

            Dim pdfPrint1 As PdfPrintingNet.PdfPrint
            Dim pd As PrinterSettings
            Dim impresora As String
            Dim status As PdfPrintingNet.PdfPrint.Status

            For i As Integer = count2 To CInt(dataset_list.Tables(0).Rows.Count) - 1
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("date_created").ToString, font9, XBrushes.Black, New Point(15, y_line))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("sale_order_id"), font9, XBrushes.Black, New Point(145, y_line))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("seller_sku"), font9, XBrushes.Black, New Point(200, y_line))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("tracking_number"), font9, XBrushes.Black, New Point(340, y_line))
                gfx.DrawString(dataset_list.Tables(0).Rows(i).Item("carrier_name"), font9, XBrushes.Black, New Point(510, y_line))

                gfx.DrawLine(pen1, New Point(15, y_line + 5), New Point(600, y_line + 5))
                y_line += 15
                count = count + 1
                count2 = count2 + 1
                ' Reaching 45 rows ends the page. The next outer pass resumes at count2.
                If (count < 45) = False Then
                    count = 0
                    Exit For
                End If
            Next

            gfx.DrawLine(pen1, New Point(5, 575), New Point(600, 575))
            gfx.DrawString("Operador: ___________________________________       Placas: __________________________________", font9, XBrushes.Black, New Point(11, 585))
            gfx.DrawString("Batch: " & batch, font9, XBrushes.Black, New Point(500, 585))

            gfx.Dispose()

            doc.SetLicenseInfo("companyName", "licenseKey")
            ' Saves to C:\MerchantExportCBT\_<carrier>_<batch>_<page>.pdf, so the same carrier and
            ' batch overwrite earlier files.
            doc.Save(path & "\" & file_name)
            pdfPrint1 = New PdfPrintingNet.PdfPrint("demoCompany", "demoKey")
            Dim strFileName As String = path & "\" & file_name

            pdfPrint1.Copies = 1
            pdfPrint1.IsLandscape = False
            pdfPrint1.Scale = PdfPrintingNet.PdfPrint.ScaleTypes.None
            pdfPrint1.IsContentCentered = False
            ' A new PrinterSettings holds the system default printer. If reading its name fails,
            ' an empty name is passed to PdfPrint.
            pd = New PrinterSettings

            Try
                impresora = pd.PrinterName
            Catch ex As Exception
                impresora = ""
            Finally
                pd = Nothing
            End Try

            pdfPrint1.PrinterName = impresora
            status = pdfPrint1.Print(strFileName)

            ' A failed print shows a message box, and the loop still goes on to the next page.
            If status = PdfPrintingNet.PdfPrint.Status.OK Then
                Continue For
            Else
                MsgBox("No se pudo imprimir " & strFileName & ": " & status.ToString(), MsgBoxStyle.Information, "Error")
            End If

        Next
    End Sub


End Module
