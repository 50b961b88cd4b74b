''' <summary>
''' Sends text (ZPL) to a printer as it is, with no driver rendering. The printers of this program
''' are the print spool of PdfPrintingNet: each job is a .zpl file there with its .txt settings.
''' </summary>
Public Class RAWPOSPrinter

    Public Shared Sub SendStringToPrinter(printer_name As String, text As String)
        Dim spool As String = PdfPrintingNet.PdfPrint.SpoolFolder
        System.IO.Directory.CreateDirectory(spool)
        Dim job As String = System.IO.Path.Combine(spool, DateTime.Now.ToString("yyyyMMddHHmmssfff") & "_" & Guid.NewGuid().ToString("N").Substring(0, 6))
        System.IO.File.WriteAllText(job & ".zpl", text)
        System.IO.File.WriteAllText(job & ".txt", "printer=" & printer_name & vbLf & "raw=True" & vbLf)
    End Sub
End Class
