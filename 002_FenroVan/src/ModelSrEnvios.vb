Imports MySqlConnector

Module ModelSrEnvios

    ''' <summary>
    ''' Asks Sr. Envios (m_configuration ENDPOINT_SKYDROPTRACKING) for the status of a shipment of
    ''' the carrier. The answer is its JSON: error "1" on failure, else data[0].status. A request that
    ''' does not get through answers error "1" with the reason. Both are logged in pcg_request.
    ''' </summary>
    Public Function _getSrEnviosShippingEstatus(carrier As String, tracking_number As String) As String
        Dim textPost As String = Newtonsoft.Json.JsonConvert.SerializeObject(New With {carrier, tracking_number})
        Dim response As String
        Try
            Dim cmd As New MySqlCommand
            cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_SKYDROPTRACKING';"
            Dim request As Net.HttpWebRequest = Net.WebRequest.Create(ModelMain._execScalar(cmd))
            request.Headers("Authorization") = "Bearer YOUR_SRENVIOS_API_TOKEN"
            request.Method = "POST"
            request.ContentType = "application/json"
            Dim body As Byte() = System.Text.Encoding.UTF8.GetBytes(textPost)
            Using requestStream As IO.Stream = request.GetRequestStream()
                requestStream.Write(body, 0, body.Length)
            End Using
            Using reader As New IO.StreamReader(request.GetResponse().GetResponseStream())
                response = reader.ReadToEnd()
            End Using
        Catch ex As Net.WebException When ex.Response IsNot Nothing
            Using reader As New IO.StreamReader(ex.Response.GetResponseStream())
                response = reader.ReadToEnd()
            End Using
        Catch ex As Exception
            response = Newtonsoft.Json.JsonConvert.SerializeObject(New With {.error = "1", .message = ex.Message})
        End Try
        ModelMain._addRequestTrack(textPost, response, "0", "0", "Merch Sr. Envios")
        Return response
    End Function
End Module
