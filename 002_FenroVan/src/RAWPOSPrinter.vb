Public Class RAWPOSPrinter

    Public Shared Sub SendStringToPrinter(printer_name As String, text As String)
        Throw New NotImplementedException("RAWPOSPrinter.SendStringToPrinter")
    End Sub
End Class
