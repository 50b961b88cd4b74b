' Looks up Mexican postal-code data and calls three FedEx-related HTTP endpoints for rates, label
' creation and shipping status. Each HTTP call first reads its endpoint URL from the
' m_configuration table through _execScalar, then POSTs a UTF-8 JSON body and returns the raw
' response text unparsed. Every failure inside an HTTP call, from the URL lookup to reading the
' response, collapses to the string "0", so callers must test for that value before parsing.
Imports MerchantBLLWPF.Modelos
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Net
Imports MySqlConnector

Module ModelFedex
    ''' <summary>
    ''' Returns the first matching m_zip_code row with state, municipality and code. An unknown
    ''' zipcode or any query error shows a message box and returns Nothing, so callers must check
    ''' for Nothing before reading columns.
    ''' </summary>
    Public Function _getPostalCodeinfo(zipcode) As DataRow
        Try
            Dim _clsCon As New clsConexion
            Dim dtDatos As DataTable = _clsCon.TraeDataTable("SELECT d_state, d_municipality, d_code FROM m_zip_code WHERE d_code = @zipcode limit 1", New MySqlParameter() {New MySqlParameter("@zipcode", zipcode)}, CommandType.Text)
            If dtDatos.Rows.Count = 0 Then
                Throw New System.Exception("Ocurrio un error al consultar el codigo postal. Conserve la calma y no se desespere.")
            End If
            Return dtDatos.Rows(0)
        Catch ex As System.Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Aviso")
            Return Nothing
        End Try
    End Function
    Public Function _getFedexRate(strParams) As String
        Try
            Dim db_cmd As New MySqlCommand()
            db_cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_FEDEXRATESERVICE';"
            ' When the configuration row is absent, _execScalar yields "0". That is not a valid
            ' URI, so WebRequest.Create throws and the Catch returns "0".
            Dim strE As String = _execScalar(db_cmd)

            Dim request As HttpWebRequest = WebRequest.Create(strE)
            Dim reader As StreamReader

            request.Method = "POST"
            request.ContentType = "application/json"

            Dim POSTstream As Stream = request.GetRequestStream()
            Dim POSTbuffer As Byte() = Encoding.UTF8.GetBytes(strParams)
            ' The byte count equals POSTbuffer.Length, so the whole encoded body is written. The
            ' request stream is closed before GetResponse, which sends the body.
            POSTstream.Write(POSTbuffer, 0, Encoding.UTF8.GetByteCount(strParams))
            POSTstream.Close()

            Using response As HttpWebResponse = request.GetResponse()
                reader = New StreamReader(response.GetResponseStream())
                Dim resp As String = reader.ReadToEnd()
                reader.Close()
                Return resp
            End Using
        Catch ex As System.Exception
            ' A non-success HTTP status also surfaces as an exception from GetResponse, so it
            ' returns "0" the same way as a network failure.
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' Same request flow as _getFedexRate, but the endpoint comes from the
    ''' ENDPOINT_FEDEXCREATELABEL configuration row. The caller supplies the complete JSON body.
    ''' </summary>
    Public Function _createFedexLabel(strParams) As String
        Try
            Dim db_cmd As New MySqlCommand()
            db_cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_FEDEXCREATELABEL';"
            Dim strE As String = _execScalar(db_cmd)

            Dim request As HttpWebRequest = WebRequest.Create(strE)
            Dim reader As StreamReader

            request.Method = "POST"
            request.ContentType = "application/json"

            Dim POSTstream As Stream = request.GetRequestStream()
            Dim POSTbuffer As Byte() = Encoding.UTF8.GetBytes(strParams)
            POSTstream.Write(POSTbuffer, 0, Encoding.UTF8.GetByteCount(strParams))
            POSTstream.Close()

            Using response As HttpWebResponse = request.GetResponse()
                reader = New StreamReader(response.GetResponseStream())
                Dim resp As String = reader.ReadToEnd()
                reader.Close()
                Return resp
            End Using
        Catch ex As System.Exception
            Return "0"
        End Try
    End Function
    Public Function _getFedexShippingStatus(tracking_number) As String
        Try
            Dim db_cmd As New MySqlCommand()
            db_cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_FEDEXGETSHIPPINGSTATUS';"
            Dim strE As String = _execScalar(db_cmd)
            ' Builds a one-field JSON object by string concatenation, for example tracking_number
            ' 1234 gives {"tracking_number":"1234"}.
            Dim strParams As String = "{""tracking_number"":""" & tracking_number & """}"

            Dim request As HttpWebRequest = WebRequest.Create(strE)
            Dim reader As StreamReader

            request.Method = "POST"
            request.ContentType = "application/json"

            Dim POSTstream As Stream = request.GetRequestStream()
            Dim POSTbuffer As Byte() = Encoding.UTF8.GetBytes(strParams)
            POSTstream.Write(POSTbuffer, 0, Encoding.UTF8.GetByteCount(strParams))
            POSTstream.Close()

            Using response As HttpWebResponse = request.GetResponse()
                reader = New StreamReader(response.GetResponseStream())
                Dim resp As String = reader.ReadToEnd()
                reader.Close()
                Return resp
            End Using
        Catch ex As System.Exception
            Return "0"
        End Try
    End Function
End Module
