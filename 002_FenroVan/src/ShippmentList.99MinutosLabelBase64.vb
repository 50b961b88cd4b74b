' Requests a base64 shipping label from the 99Minutos API for a tracking number and returns the
' label text. The endpoint and bearer key are read from the m_configuration table, and the
' endpoint gets "guide/order" appended, so the stored value must end with a slash. On any failure
' the user sees a message box, the request and error are logged against the sale order open in
' SaleOrderDetailForm, and the error message is returned in place of a label.
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports MerchantBL
Imports MerchantBLL
Imports MerchantBLL.Classes.Crm
Imports MerchantBLL.Classes.General
Imports MerchantBLLWPF
Imports MerchantBLLWPF.wsRedPack
Imports FenroVan.UltimateTabbedMdiForm
Imports Newtonsoft.Json

Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

#Region "99Minutos"
    Private Function _99Minutos_getLabel_Base64(ByVal tracking_number) As String
        Dim orderData As String
        Dim wReq99Minuto As HttpWebRequest
        Dim wResp99Minutos As System.Net.HttpWebResponse
        Dim response99Minutos As System.IO.StreamReader
        Dim respStr99Minutos As String


        ' One command object is reused for both configuration lookups by replacing its
        ' CommandText.
        Dim cmdM As New MySqlConnector.MySqlCommand
        cmdM.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS';"
        Dim endPoint99Minutos As String = ModelMain._execScalar(cmdM)

        cmdM.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_99MINUTOS_APIKEY';"
        Dim apiKey99Minutos As String = ModelMain._execScalar(cmdM)


        Try

            endPoint99Minutos += "guide/order"
            wReq99Minuto = WebRequest.Create(endPoint99Minutos)
            wReq99Minuto.Headers("Authorization") = "Bearer " + apiKey99Minutos
            wReq99Minuto.Headers("cache-control") = "no-cache"
            wReq99Minuto.Method = "POST"
            wReq99Minuto.ContentType = "application/json"

            ' The tracking number goes into the counter array as is, so its text must already be a
            ' valid JSON array element.
            orderData = "{
                              ""counter"": [" & tracking_number & "],
                              ""base64"": true,
                              ""size"": ""zebra"",
                              ""orientation"": ""vertical""
                            }"
            Dim ArrayParams = Encoding.UTF8.GetBytes(orderData)
            Using reqStream99Minutos As System.IO.Stream = wReq99Minuto.GetRequestStream()
                reqStream99Minutos.Write(ArrayParams, 0, Encoding.UTF8.GetBytes(orderData).Count)
            End Using
            wResp99Minutos = DirectCast(wReq99Minuto.GetResponse(), System.Net.HttpWebResponse)
            Using wResp99Minutos
                response99Minutos = New System.IO.StreamReader(wResp99Minutos.GetResponseStream())
                Using response99Minutos
                    respStr99Minutos = response99Minutos.ReadToEnd
                End Using
            End Using
            Dim respGoEnvio99Minutos = respStr99Minutos

            Dim respObjGoEnvio = JsonConvert.DeserializeObject(Of MerchantBLLWPF.Modelos.AttributesRespuestaEtiquetaPdf99Minutos)(respGoEnvio99Minutos)
            ' The Pdf value carries a b'...' wrapper; removing "b'" and then every quote turns
            ' b'ABC' into ABC.
            Dim final = respObjGoEnvio.Pdf.ToString().Replace("b'", "")
            final = final.Replace("'", "")

            ' A result of 100 characters or fewer counts as a failure, and the raw response
            ' becomes the exception message.
            If Len(final) > 100 Then
                Return final
            Else
                Throw New Exception(respGoEnvio99Minutos)
            End If

        Catch ex As Exception
            ' An HTTP error response is closed so its connection is released.
            TryCast(ex, WebException)?.Response?.Close()
            respStr99Minutos = ex.Message
            MsgBox("Ocurrio un error al crear guia: " + Environment.NewLine + ex.Message, MsgBoxStyle.Critical, "Error")
            ModelMain._addRequestTrack(orderData, respStr99Minutos, "0", My.Forms.SaleOrderDetailForm.SaleOrderIdTxt.Text, "99Min")
            ' Callers get the error text, not a label, so they must tell the two apart by content.
            Return respStr99Minutos
        End Try

    End Function

#End Region

End Class
