' Posts a prebuilt JSON order to an endpoint from m_configuration and reports whether the service
' accepted it. The reply, or an exception message, is logged through ModelMain._addRequestTrack
' with purchase order id 0. True comes back only when the reply's estatus field is exactly
' Pendiente.
Imports Newtonsoft.Json.Linq

Module ModelDropshippingNaviplastic

    Public Function _sendNaviplastic(ByVal strParams, ByVal sale_order_id) As Boolean
        Dim response As System.Net.HttpWebResponse
        Dim request As System.Net.HttpWebRequest
        Dim strms As String
        Dim myReader As System.IO.StreamReader
        Dim strResult As String
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_NAVIPLASTIC';"
        Dim eSLT As String = ModelMain._execScalar(cmd)
        ' The request is created before the Try, so an empty or malformed configured URI raises to
        ' the caller instead of returning False.
        request = Net.WebRequest.Create(eSLT)
        request.Headers("cache-control") = "no-cache"
        request.Headers("customnpl") = "YOUR_CUSTOMNPL_KEY"
        request.Method = "POST"
        request.ContentType = "application/json"

        Try

            Dim streamWriter As IO.Stream = request.GetRequestStream
            streamWriter.Write(System.Text.Encoding.UTF8.GetBytes(strParams), 0, System.Text.Encoding.UTF8.GetByteCount(strParams))
            streamWriter.Close()

            response = request.GetResponse
            myReader = New System.IO.StreamReader(response.GetResponseStream)
            strms = myReader.ReadToEnd()
            myReader.Close()
            response.Close()
            ModelMain._addRequestTrack(strParams, strms, "0", sale_order_id, "Naviplastic")

            strResult = strms
            ' A missing estatus gives Nothing, which does not equal Pendiente, so the result is
            ' False. A reply that is not JSON throws here, and the catch logs a second row for the
            ' same call.
            Dim jsonResult As JObject = JObject.Parse(strResult)
            Dim resultEstatus As JToken = jsonResult.SelectToken("estatus")
            Dim estatus As String = CType(resultEstatus, String)
            If estatus = "Pendiente" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ModelMain._addRequestTrack(strParams, ex.Message, "0", sale_order_id, "Naviplastic")
            Return False
        End Try
    End Function

End Module
