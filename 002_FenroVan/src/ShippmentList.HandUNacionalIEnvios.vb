' Two routines create a carrier shipping label for a sale order and record it. Each reads the
' sender warehouse chosen in ShipmentFormCB, the product in ProductIdLbl and the order's shipping
' header. HandU then gets a JSON body it builds itself, posted with HttpWebRequest to an endpoint
' read from m_configuration, while iEnvios gets model objects passed to CreaGuia. On success both
' write the same three rows in the same order, show the tracking number on SaleOrderDetailForm and
' log the exchange through _addRequestTrack. Every exit after the carrier answers returns True or
' False, and only a stored label gives True.
Imports System.IO
Imports MerchantBLLWPF
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls

Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Returns True once the label is stored and False on carrier rejection, a short PDF or any
    ''' exception inside the Try. The lookups and the first WebRequest.Create come before the Try,
    ''' so their exceptions reach the caller.
    ''' </summary>
    Public Function _handU_Nacional_label(sale_order_id, id_rate, amount)
        Dim cmd As New MySqlConnector.MySqlCommand
        Dim cmd2 As New MySqlConnector.MySqlCommand
        Dim cmd3 As New MySqlConnector.MySqlCommand
        Dim cmd4 As New MySqlConnector.MySqlCommand
        Dim warehouseId As String
        Dim productId As String
        ' SelectedValue is the warehouse_id whose row supplies every sender field of the request.
        warehouseId = ShipmentFormCB.SelectedValue.ToString
        productId = ProductIdLbl.Text
        cmd.CommandText = "select * from warehouse where warehouse_id = @warehouse_id;"
        cmd.Parameters.AddWithValue("@warehouse_id", warehouseId)
        cmd2.CommandText = "select product_id,product_name,weight,height,width,length,seller_sku,is_kit from product where product_id = @product_id;"
        cmd2.Parameters.AddWithValue("@product_id", productId)

        cmd3.CommandText = "SELECT
            a.sale_order_id,
            a.shipping_recipient,
            a.shipping_address1,
            a.shipping_address2,
            a.shipping_city,
            a.shipping_state,
            a.shippinig_statecode,
            a.shipping_zipcode,
            a.shipping_neighborhood,
            a.shipping_municipality,
            a.shipping_phone,
            a.shipping_cost,
            a.comments
            FROM
            sale_order_header AS a
            WHERE
            a.sale_order_id = @sale_order_id;"
        cmd3.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        ' Each result is read below through Rows(0), so a warehouse, product or order with no row
        ' throws IndexOutOfRangeException here, outside the Try.
        Dim info_from As DataSet = ModelMain._GetDataSet(cmd, "info_from")
        Dim info_to As DataSet
        Dim dtProduct As DataTable = ModelMain._GetDataTable(cmd2)
        info_to = ModelMain._GetDataSet(cmd3, "info_to")

        Dim quantity As Integer
        ' Implicit conversion from the text box, so non-numeric text throws InvalidCastException.
        ' The value only feeds the "contenido" description.
        quantity = SaleOrderDetailForm.QuantityTxt.Text

        ' cmd4 is reused for three configuration reads that need only a new CommandText, because
        ' no parameters have been added to it yet.
        cmd4.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDU_USER';"
        Dim usuario = ModelMain._execScalar(cmd4)

        cmd4.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDU_PASS';"
        Dim password = ModelMain._execScalar(cmd4)

        ' Every value goes through JsonText, so the carrier receives strings only and DBNull
        ' becomes "". "colonia" and "municipio" both take address_2, and email_dest takes the
        ' sender's contact_email. As an example, contenido for seller_sku "ABC", product_id 17 and
        ' quantity 2 is "ABC, 17, 2". valor is a fixed string, not taken from the order.
        Dim parametro As New JObject From {
            {"registro", JsonText(DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture))},
            {"remitente", JsonText(info_from.Tables(0).Rows(0)("contact_name"))},
            {"compania", JsonText(info_from.Tables(0).Rows(0)("company"))},
            {"direccion", JsonText(info_from.Tables(0).Rows(0)("address_1"))},
            {"num_ext", JsonText("--")},
            {"num_int", JsonText("--")},
            {"colonia", JsonText(info_from.Tables(0).Rows(0)("address_2"))},
            {"municipio", JsonText(info_from.Tables(0).Rows(0)("address_2"))},
            {"entidad_fed", JsonText(info_from.Tables(0).Rows(0)("state"))},
            {"ciudad", JsonText(info_from.Tables(0).Rows(0)("city"))},
            {"cp", JsonText(info_from.Tables(0).Rows(0)("zipcode"))},
            {"telefono", JsonText(info_from.Tables(0).Rows(0)("contact_phone"))},
            {"email", JsonText(info_from.Tables(0).Rows(0)("contact_email"))},
            {"referencias", JsonText("NA")},
            {"destinatario", JsonText(info_to.Tables(0).Rows(0)("shipping_recipient"))},
            {"compania_dest", JsonText("NA")},
            {"direc_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_address1"))},
            {"num_ext_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_address2"))},
            {"num_int_dest", JsonText("")},
            {"colonia_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_neighborhood"))},
            {"municipio_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_municipality"))},
            {"ent_fed_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_state"))},
            {"ciudad_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_city"))},
            {"cp_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_zipcode"))},
            {"telefono_dest", JsonText(info_to.Tables(0).Rows(0)("shipping_phone"))},
            {"email_dest", JsonText(info_from.Tables(0).Rows(0)("contact_email"))},
            {"referencias_dest", JsonText(info_to.Tables(0).Rows(0)("comments"))},
            {"sku", JsonText(dtProduct.Rows(0)("seller_sku"))},
            {"contenido", JsonText(dtProduct.Rows(0)("seller_sku") & ", " & dtProduct.Rows(0)("product_id") & ", " & quantity)},
            {"largo", JsonText(dtProduct.Rows(0)("length"))},
            {"ancho", JsonText(dtProduct.Rows(0)("width"))},
            {"alto", JsonText(dtProduct.Rows(0)("height"))},
            {"peso_real", JsonText(dtProduct.Rows(0)("weight"))},
            {"valor", JsonText("2449.00")}
        }
        ' The credentials sit beside a one-element "parameters" array that holds the single
        ' shipment.
        Dim body As New JObject From {
            {"Usuario", JsonText(usuario)},
            {"Password", JsonText(password)},
            {"parameters", New JArray(parametro)}
        }
        Dim jsonstring As String = body.ToString()
        ' DeepClone lets the masked copy change Password without touching body. jsonLog is the
        ' only body passed to _addRequestTrack, so the logged request never carries the real
        ' password.
        Dim logBody As JObject = CType(body.DeepClone(), JObject)
        logBody("Password") = JsonText("***")
        Dim jsonLog As String = logBody.ToString()

        'get enpoint from Configutation table
        cmd4.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDU_NAL_LABEL';"
        Dim enpoint = ModelMain._execScalar(cmd4)

        ' This request is replaced inside the Try. Because this Create runs outside it, an
        ' endpoint value that cannot be turned into a URI throws to the caller before anything is
        ' logged.
        Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(enpoint)
        Dim response As System.Net.HttpWebResponse
        Dim retError As String
        Try
            request = System.Net.WebRequest.Create(enpoint)
            request.Method = "POST"
            request.ContentType = "application/json"

            Dim stream = request.GetRequestStream()
            ' The length is the UTF-8 byte count, not the character count, so names with accents
            ' or ñ are sent whole.
            stream.Write(System.Text.Encoding.UTF8.GetBytes(jsonstring), 0, System.Text.Encoding.UTF8.GetBytes(jsonstring).Count)
            stream.Close()
            ' A non-success HTTP status makes GetResponse throw WebException, which the Catch
            ' handles.
            response = request.GetResponse
            Dim dataString As String
            Dim reader As StreamReader = New StreamReader(response.GetResponseStream())

            dataString = reader.ReadToEnd()
            reader.Close()
            response.Close()
            Dim result As String = dataString
            ' A response that is not a JSON object makes Parse throw, which also goes to the Catch
            ' with the request still logged.
            Dim objJson As JObject = JObject.Parse(result)
            ' If the response has no ordenes[0].s_storden, status is Nothing, matches neither
            ' accepted text, and the Else branch shows an empty status.
            Dim status As String = objJson.SelectToken("ordenes[0].s_storden")
            If status = "ACEPTADA" Or status = "Acceso correcto" Then
                Dim pdfbase64 As String = objJson.SelectToken("pdfbase64")
                Dim trackingNumber As String = objJson.SelectToken("ordenes[0].num_guia")
                ' Len gives 0 for Nothing, so a missing pdfbase64 also fails here. This exit
                ' writes nothing to the database and makes no _addRequestTrack call.
                If Len(pdfbase64) < 10 Then
                    MsgBox("No se pudo generar guia: Documento Vacio", MsgBoxStyle.Critical, "Error")
                    Return False
                Else
                    ' The writes run in this order: the tracking row holding the PDF, then the
                    ' header's tracking_number, then shipping_label_info. Each is a separate call,
                    ' so an exception after the first leaves the earlier rows in place and ends in
                    ' the Catch.
                    cmd4.Parameters.Clear()
                    cmd4.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@tracking_base64", pdfbase64)
                    ModelMain._InsertUpdateData(cmd4)
                    cmd4.Parameters.Clear()
                    cmd4.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    ModelMain._InsertUpdateData(cmd4)
                    cmd4.Parameters.Clear()
                    ' Carrier, service type and shipment_type are literals. The cost recorded is
                    ' the amount passed in, and the user is taken from the MDI parent's label.
                    cmd4.CommandText = "INSERT INTO shipping_label_info (sale_order_id,tracking_number,carrier_name,service_type,shipment_cost,shipment_type,user_id,date_created) 
                    VALUES(@sale_order_id,@tracking_number,'HandU','Terrestre',@shipment_cost,1,@user_id, NOW());"
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@shipment_cost", amount)
                    cmd4.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                    ModelMain._InsertUpdateData(cmd4)
                    SaleOrderDetailForm.TrackingNumberTxt.Text = trackingNumber
                    MsgBox("Se creo correctamente la guia para este pedido: " & trackingNumber, MsgBoxStyle.Information, "Aviso")
                    ' A success logs the masked request together with the raw response text.
                    Call ModelMain._addRequestTrack(jsonLog, dataString, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU Nac")
                    Return True
                End If

            Else
                MsgBox("Ocurrio un error al crear guia: " & vbCrLf & status, MsgBoxStyle.Critical, "Error")
                ' Rejections are logged with the full response so the carrier's reason can be read
                ' later.
                Call ModelMain._addRequestTrack(jsonLog, dataString, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU Nac")
                Return False
            End If

        Catch ex As Exception
            ' Closing the WebException's response frees its connection. The null-conditional calls
            ' skip this for other exception types or when there is no response.
            TryCast(ex, System.Net.WebException)?.Response?.Close()
            retError = ex.Message
            MsgBox("Ocurrio un error desconocido: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
            ' Only the exception message is logged as the response here, because dataString may
            ' not have been read.
            Call ModelMain._addRequestTrack(jsonLog, retError, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU Nac")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the HandU routine, every step including the lookups sits inside the Try, so a missing
    ''' row or bad quantity returns False after logging.
    ''' </summary>
    Public Function _iEnvios_label(sale_order_id, id_rate, amount)
        Dim ret As String
        Dim retError As String
        Dim warehouseId As String
        Dim productId As String
        Dim cmd As New MySqlConnector.MySqlCommand
        Dim cmd2 As New MySqlConnector.MySqlCommand
        Dim cmd3 As New MySqlConnector.MySqlCommand
        Dim cmd4 As New MySqlConnector.MySqlCommand

        Try
            warehouseId = ShipmentFormCB.SelectedValue.ToString
            productId = ProductIdLbl.Text
            cmd.CommandText = "select * from warehouse where warehouse_id = @warehouse_id;"
            cmd.Parameters.AddWithValue("@warehouse_id", warehouseId)
            cmd2.CommandText = "select product_id,product_name,weight,height,width,length,seller_sku,is_kit from product where product_id = @product_id;"
            cmd2.Parameters.AddWithValue("@product_id", productId)
            cmd3.CommandText = "SELECT
            a.sale_order_id,
            a.shipping_recipient,
            a.shipping_address1,
            a.shipping_address2,
            a.shipping_city,
            a.shipping_state,
            a.shippinig_statecode,
            a.shipping_zipcode,
            a.shipping_neighborhood,
            a.shipping_municipality,
            a.shipping_phone,
            a.shipping_cost,
            a.comments
            FROM
            sale_order_header AS a
            WHERE
            a.sale_order_id = @sale_order_id;"
            cmd3.Parameters.AddWithValue("@sale_order_id", sale_order_id)

            Dim info_from As DataSet = ModelMain._GetDataSet(cmd, "info_from")
            Dim info_to As DataSet
            Dim dtProduct As DataTable = ModelMain._GetDataTable(cmd2)
            info_to = ModelMain._GetDataSet(cmd3, "info_to")
            Dim quantity As Integer
            quantity = SaleOrderDetailForm.QuantityTxt.Text

            Dim iEnviosInfo = New MerchantBLLWPF.Modelos.mdlIEnvios
            Dim envia = New MerchantBLLWPF.Modelos.clsEnviaIEnvios

            ' Only folio and the recipient are filled. correo and num_int are sent as empty
            ' strings.
            envia.folio = Folio

            envia.destinatario = New MerchantBLLWPF.Modelos.Destinatario
            envia.destinatario.celular = info_to.Tables(0).Rows(0)("shipping_phone")
            envia.destinatario.correo = ""
            envia.destinatario.nombre_completo = info_to.Tables(0).Rows(0)("shipping_recipient")

            envia.destinatario.direccion = New MerchantBLLWPF.Modelos.Direccion
            envia.destinatario.direccion.calle = info_to.Tables(0).Rows(0)("shipping_address1")
            envia.destinatario.direccion.colonia = info_to.Tables(0).Rows(0)("shipping_neighborhood")
            envia.destinatario.direccion.cp = info_to.Tables(0).Rows(0)("shipping_zipcode")
            envia.destinatario.direccion.comentarios = info_to.Tables(0).Rows(0)("comments")
            envia.destinatario.direccion.num_ext = info_to.Tables(0).Rows(0)("shipping_address2")
            envia.destinatario.direccion.num_int = ""

            Dim resultado As MerchantBLLWPF.Modelos.clsRespuestaEnviaIEnvios
            ' The request is serialized before CreaGuia runs, so the log shows what was sent even
            ' when the call fails later.
            ret = JObject.FromObject(envia).ToString()
            resultado = iEnviosInfo.CreaGuia(envia)
            ' The whole result object is serialized as the logged response, whether it reports
            ' success or error.
            retError = JObject.FromObject(resultado).ToString()

            If resultado.error = False Then

                Dim client = New System.Net.WebClient
                ' The label is downloaded from url_pdf and base64-encoded, so it is stored in the
                ' same form as the HandU PDF. The order's folio_orden serves as the tracking
                ' number. A failed download goes to the Catch.
                Dim pdfbase64 As String = System.Convert.ToBase64String(client.DownloadData(resultado.data.url_pdf))
                Dim trackingNumber As String = resultado.data.orden.folio_orden

                ' An empty download encodes to "" with length 0 and stops here without database
                ' writes or logging.
                If Len(pdfbase64) < 10 Then
                    MsgBox("No se pudo generar guia: Documento Vacio", MsgBoxStyle.Critical, "Error")
                    Return False
                Else
                    ' Same three writes in the same order as the HandU routine, differing only in
                    ' the carrier name.
                    cmd4.Parameters.Clear()
                    cmd4.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@tracking_base64", pdfbase64)
                    ModelMain._InsertUpdateData(cmd4)
                    cmd4.Parameters.Clear()
                    cmd4.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    ModelMain._InsertUpdateData(cmd4)
                    cmd4.Parameters.Clear()
                    cmd4.CommandText = "INSERT INTO shipping_label_info (sale_order_id,tracking_number,carrier_name,service_type,shipment_cost,shipment_type,user_id,date_created) 
                    VALUES(@sale_order_id,@tracking_number,'iEnvios','Terrestre',@shipment_cost,1,@user_id, NOW());"
                    cmd4.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                    cmd4.Parameters.AddWithValue("@tracking_number", trackingNumber)
                    cmd4.Parameters.AddWithValue("@shipment_cost", amount)
                    cmd4.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                    ModelMain._InsertUpdateData(cmd4)
                    SaleOrderDetailForm.TrackingNumberTxt.Text = trackingNumber
                    MsgBox("Se creo correctamente la guia para este pedido: " & trackingNumber, MsgBoxStyle.Information, "Aviso")
                    Call ModelMain._addRequestTrack(ret, retError, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch iEnvios")
                    Return True
                End If
            Else
                ' The carrier's own mensaje is shown, and the failure is logged with the
                ' serialized result.
                RadMessageBox.Show("Error en iEnvios: " + resultado.mensaje,
                                       "Error en iEnvios", MessageBoxButtons.OK, RadMessageIcon.Error)
                Call ModelMain._addRequestTrack(ret, retError, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch iEnvios")
                Return False
            End If

        Catch ex As Exception
            ' If the exception came before serialization, ret is still Nothing and is logged as
            ' the request.
            retError = ex.Message
            MsgBox("Ocurrio un error desconocido: " & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Error")
            Call ModelMain._addRequestTrack(ret, retError, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch iEnvios")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Convert.ToString maps Nothing and DBNull to "" and formats numbers with the current culture.
    ''' For example, a weight of 1.5 becomes "1,5" under a culture that uses a comma decimal
    ''' separator.
    ''' </summary>
    Private Shared Function JsonText(value As Object) As JToken
        Return New JValue(Convert.ToString(value))
    End Function

End Class
