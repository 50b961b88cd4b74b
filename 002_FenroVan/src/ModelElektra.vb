''' <summary>
''' Tells an order service that one order has begun handling. It posts an empty JSON body to a
''' per-order URL built from the ENDPOINT_EK_ORDERS setting, using the caller's bearer token.
''' Nothing is returned, so success and failure alike reach only the request log.
''' </summary>
Module ModelElektra

    Public Sub _EK_starthandling(reference_order_number As String, token As String)
        Dim response As System.Net.HttpWebResponse
        Dim request As System.Net.HttpWebRequest
        Dim strms As String
        Dim myReader As System.IO.StreamReader
        Dim strResult As String
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_EK_ORDERS';"
        Dim eSLT As String = ModelMain._execScalar(cmd)

        ' The reference is appended directly, so the configured value must end with a slash: base/
        ' plus 123 gives base/123/start-handling.
        request = Net.WebRequest.Create(eSLT & reference_order_number & "/start-handling")
        Try
            request.Headers("Authorization") = "Bearer " & token
            request.Headers("cache-control") = "no-cache"
            request.Method = "POST"
            request.ContentType = "application/json"
            Dim transaction = ""
            ' Writing zero bytes still sends a POST with an empty body. The reply body is read
            ' only to be logged and is never checked.
            Dim bytes = System.Text.Encoding.UTF8.GetBytes(transaction)

            Dim sendstream As System.IO.Stream = request.GetRequestStream
            sendstream.Write(bytes, 0, bytes.Count)
            sendstream.Close()

            response = request.GetResponse
            myReader = New System.IO.StreamReader(response.GetResponseStream)
            strms = myReader.ReadToEnd()
            myReader.Close()
            response.Close()

        Catch ex As Exception
            strms = ex.Message
        End Try
        ' The answer, or the failure's message, goes to the request log under "Elektra", as the
        ' library's order read logs its own.
        ModelMain._addRequestTrack(request.RequestUri.ToString, strms, reference_order_number, DBNull.Value, "Elektra")
    End Sub

End Module
