' Creates a shipping label with an external carrier API and quotes a national ground rate, as part
' of the shipment form. _handU_label reads the sender warehouse, the product and the order's
' recipient from the database, posts them as JSON to a URL kept in m_configuration, and on an
' accepted reply stores the tracking number and base64 label in three tables.
' _handu_nacional_quote prices the product by weight band and adds a grid row only when the
' destination zipcode is covered. _getCheaper then scans that grid and highlights the lowest
' total_pricing row in green.
Imports MerchantBLLWPF.WsShipment

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Net
Imports System.Text
Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

#Region "APIS"
    ''' <summary>
    ''' Returns a boxed Boolean: True only after the reply is accepted, the label is stored and the
    ''' tracking number is shown on SaleOrderDetailForm; every other path shows a message box and
    ''' returns False.
    ''' </summary>
    Public Function _handU_label(sale_order_id, id_rate, amount)
        Dim warehouseCmd As New MySqlConnector.MySqlCommand()
        Dim sender_productCmd As New MySqlConnector.MySqlCommand()
        Dim sender_infoCmd As New MySqlConnector.MySqlCommand()
        Dim Endpoint As New MySqlConnector.MySqlCommand()

        Dim warehouse_id As String = ShipmentFormCB.SelectedValue.ToString
        Dim product_id As String = ProductIdLbl.Text
        Dim reciever_info As String

        warehouseCmd.CommandText = "select * from warehouse where warehouse_id = @warehouse_id;"
        warehouseCmd.Parameters.AddWithValue("@warehouse_id", warehouse_id)
        sender_productCmd.CommandText = "select product_id,product_name,weight,height,width,length,seller_sku,is_kit from product where product_id = @product_id;"
        sender_productCmd.Parameters.AddWithValue("@product_id", product_id)
        sender_infoCmd.CommandText = "SELECT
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
        sender_infoCmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        ' Each lookup below is read through Rows(0), and that happens before the Try block, so an
        ' empty warehouse, product or order result throws to the caller and no request is sent.
        Dim sender_info As DataSet = ModelMain._GetDataSet(warehouseCmd, "info_from")
        Dim reciever_info_ds As DataSet
        Dim sender_product As DataTable = ModelMain._GetDataTable(sender_productCmd)
        reciever_info_ds = ModelMain._GetDataSet(sender_infoCmd, "info_to")

        ' The quantity comes from the detail form's text box, and text that is not numeric throws
        ' an InvalidCastException here.
        Dim quantity As Integer = SaleOrderDetailForm.QuantityTxt.Text

        ' The same command object is reused for every configuration read and later for the
        ' inserts, so its CommandText and parameters are overwritten step by step.
        Endpoint.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDU_USER';"
        Dim usrdata As String = ModelMain._execScalar(Endpoint)

        Endpoint.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDU_PASS';"
        Dim passdata As String = ModelMain._execScalar(Endpoint)

        Dim fromRow As DataRow = sender_info.Tables(0).Rows(0)
        Dim toRow As DataRow = reciever_info_ds.Tables(0).Rows(0)
        Dim productRow As DataRow = sender_product.Rows(0)
        ' The contents line joins the SKU, the product id and the quantity; for example, SKU AB1,
        ' product 45 and quantity 2 give "AB1, 45, 2".
        Dim contenido As String = productRow.Item("seller_sku") & ", " & productRow.Item("product_id") & ", " & quantity

        ' The date is formatted with the invariant culture, so it keeps slashes as separators
        ' whatever the machine locale is, for example 05/03/2024.
        Dim parameter As New JObject(
            New JProperty("registro", DateTime.Now.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)),
            New JProperty("remitente", Convert.ToString(fromRow.Item("contact_name"))),
            New JProperty("compania", Convert.ToString(fromRow.Item("company"))),
            New JProperty("direccion", Convert.ToString(fromRow.Item("address_1"))),
            New JProperty("num_ext", "--"),
            New JProperty("num_int", "--"),
            New JProperty("colonia", Convert.ToString(fromRow.Item("address_2"))),
            New JProperty("municipio", Convert.ToString(fromRow.Item("address_2"))),
            New JProperty("entidad_fed", Convert.ToString(fromRow.Item("state"))),
            New JProperty("ciudad", Convert.ToString(fromRow.Item("city"))),
            New JProperty("cp", Convert.ToString(fromRow.Item("zipcode"))),
            New JProperty("telefono", Convert.ToString(fromRow.Item("contact_phone"))),
            New JProperty("email", Convert.ToString(fromRow.Item("contact_email"))),
            New JProperty("referencias", "NA"),
            New JProperty("destinatario", Convert.ToString(toRow.Item("shipping_recipient"))),
            New JProperty("compania_dest", "NA"),
            New JProperty("direc_dest", Convert.ToString(toRow.Item("shipping_address1"))),
            New JProperty("num_ext_dest", Convert.ToString(toRow.Item("shipping_address2"))),
            New JProperty("num_int_dest", ""),
            New JProperty("colonia_dest", Convert.ToString(toRow.Item("shipping_neighborhood"))),
            New JProperty("municipio_dest", Convert.ToString(toRow.Item("shipping_municipality"))),
            New JProperty("ent_fed_dest", Convert.ToString(toRow.Item("shipping_state"))),
            New JProperty("ciudad_dest", Convert.ToString(toRow.Item("shipping_city"))),
            New JProperty("cp_dest", Convert.ToString(toRow.Item("shipping_zipcode"))),
            New JProperty("telefono_dest", Convert.ToString(toRow.Item("shipping_phone"))),
            New JProperty("email_dest", Convert.ToString(fromRow.Item("contact_email"))),
            New JProperty("referencias_dest", Convert.ToString(toRow.Item("comments"))),
            New JProperty("sku", Convert.ToString(productRow.Item("seller_sku"))),
            New JProperty("contenido", contenido),
            New JProperty("largo", Convert.ToString(productRow.Item("length"))),
            New JProperty("ancho", Convert.ToString(productRow.Item("width"))),
            New JProperty("alto", Convert.ToString(productRow.Item("height"))),
            New JProperty("peso_real", Convert.ToString(productRow.Item("weight"))),
            New JProperty("valor", "2449.00"))

        ' The carrier receives the credentials next to a parameters array that holds this single
        ' shipment object.
        Dim requestBody As New JObject(
            New JProperty("Usuario", Convert.ToString(usrdata)),
            New JProperty("Password", Convert.ToString(passdata)),
            New JProperty("parameters", New JArray(parameter)))

        ' The variable that held the recipient now holds the serialized request body, and that
        ' string is what gets posted.
        reciever_info = requestBody.ToString()

        ' The body is deep-cloned before the password is masked, so the log shows "****" while the
        ' request still carries the real password.
        Dim logBody As JObject = CType(requestBody.DeepClone(), JObject)
        logBody("Password") = New JValue("****")
        Dim request_log As String = logBody.ToString()

        Endpoint.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_HANDULABEL';"
        ' The configured value is used directly as the request URL.
        Dim lb64 As String = ModelMain._execScalar(Endpoint)

        Dim wrGETURL As HttpWebRequest = WebRequest.Create(lb64)
        Dim label64 As String
        Dim trackingNo As String

        Dim myHttpWebResponse As HttpWebResponse

        Try

            wrGETURL = WebRequest.Create(lb64)
            wrGETURL.Method = "POST"
            wrGETURL.ContentType = "application/json"

            Using requestStream As Stream = wrGETURL.GetRequestStream()
                ' The text is written as UTF-8 bytes and the length is that byte count, so
                ' accented names that take two bytes are not cut off.
                requestStream.Write(System.Text.Encoding.UTF8.GetBytes(reciever_info), 0, System.Text.Encoding.UTF8.GetBytes(reciever_info).Count)
            End Using

            ' GetResponse throws a WebException on an error HTTP status, and the Catch below
            ' handles it.
            myHttpWebResponse = wrGETURL.GetResponse()
            Using myHttpWebResponse
                Using receiveStream As Stream = myHttpWebResponse.GetResponseStream()
                    Using readStream As New StreamReader(receiveStream)
                        label64 = readStream.ReadToEnd()
                    End Using
                End Using
            End Using
            Dim stocld As String = CStr(label64)

            ' A reply that is not JSON makes Parse throw, which also leads to the generic error
            ' path.
            Dim jsnobj As JObject = JObject.Parse(stocld)
            ' The status is read from the first order in the reply, and a missing path gives
            ' Nothing, so neither accepted value matches and the error branch runs.
            Dim T_status As String = jsnobj.SelectToken("ordenes[0].s_storden")

            If T_status = "ACEPTADA" Or T_status = "Acceso correcto" Then

                trackingNo = jsnobj.SelectToken("ordenes[0].num_guia")

                Dim encoded64 As String = jsnobj.SelectToken("pdfbase64")
                trackingNo = jsnobj.SelectToken("ordenes[0].num_guia")

                ' Len returns 0 for Nothing, so a reply with no pdfbase64 field is rejected here
                ' as well as one with a very short value.
                If Len(encoded64) < 10 Then
                    MsgBox("No se pudo generar guia: Documento Vacio", MsgBoxStyle.Critical, "Error")
                    Return False
                End If


                ' Three writes follow in this order: a tracking row holding the base64 label, the
                ' tracking number on the order header, and the label cost record. The parameters
                ' are cleared before each one so that values bound for the previous statement are
                ' not carried over.
                Endpoint.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                Endpoint.Parameters.Clear()
                Endpoint.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                Endpoint.Parameters.AddWithValue("@tracking_number", trackingNo)
                Endpoint.Parameters.AddWithValue("@tracking_base64", encoded64)
                ModelMain._InsertUpdateData(Endpoint)

                Endpoint.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                Endpoint.Parameters.Clear()
                Endpoint.Parameters.AddWithValue("@tracking_number", trackingNo)
                Endpoint.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                ModelMain._InsertUpdateData(Endpoint)

                ' The carrier name, service type and shipment_type 1 are fixed in the SQL, and
                ' only the order, tracking number, amount and user are bound.
                Endpoint.CommandText = "INSERT INTO shipping_label_info (sale_order_id,tracking_number,carrier_name,service_type,shipment_cost,shipment_type,user_id,date_created) 
                    VALUES(@sale_order_id,@tracking_number,'HandU','Terrestre',@amount,1,@user_id, NOW());"
                Endpoint.Parameters.Clear()
                Endpoint.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                Endpoint.Parameters.AddWithValue("@tracking_number", trackingNo)
                Endpoint.Parameters.AddWithValue("@amount", CStr(amount))
                ' The user id is taken from the text of a label on the MDI parent form.
                Endpoint.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                ModelMain._InsertUpdateData(Endpoint)

                SaleOrderDetailForm.TrackingNumberTxt.Text = trackingNo

                MsgBox("Se creo correctamente la guia para este pedido: " & trackingNo, MsgBoxStyle.Information, "Aviso")
                ' The masked request and the raw reply are logged only after all the database
                ' writes have finished.
                ModelMain._addRequestTrack(request_log, label64, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU")
                Return True

            End If


            ' Any status other than the two accepted values is shown to the user and logged, and
            ' nothing is written to the database.
            MsgBox("Ocurrio un error al crear guia: " & vbNewLine & T_status, MsgBoxStyle.Critical, "Error")
            ModelMain._addRequestTrack(request_log, label64, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU")
            Return False

        Catch ex As Exception

            ' If the failure carries an HTTP error response, that response is closed so its
            ' connection is released.
            TryCast(ex, WebException)?.Response?.Close()
            ' The exception message takes the place of the reply text, so the request log records
            ' why the call failed.
            label64 = ex.Message
            MsgBox("Ocurrio un error desconocido: " & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Error")
            ModelMain._addRequestTrack(request_log, label64, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch HandU")
            Return False

        End Try

    End Function

#End Region

#Region "Quote"


    ''' <summary>
    ''' The highlight is applied only when the grid has more than one row. A price of 0 is treated
    ''' as "nothing chosen yet", so the next row replaces it. For example, prices 250, 180 and 300
    ''' highlight the second row.
    ''' </summary>
    Public Sub _getCheaper()

        Dim selected_index As Integer = 0
        Dim cheaper As Decimal = 0
        Dim temp As Decimal = 0
        If DataGridViewSrEnvios.Rows.Count > 1 Then
            For idx = 0 To DataGridViewSrEnvios.Rows.Count - 1
                ' Spaces are stripped before conversion, so "1 250.00" becomes 1250.00, and text
                ' that is still not a number throws.
                temp = CDec(DataGridViewSrEnvios.Rows(idx).Cells("total_pricing").Value.ToString.Replace(" ", String.Empty))
                If cheaper <> 0 Then
                    If temp < cheaper Then
                        cheaper = temp
                        selected_index = idx
                    End If
                Else
                    cheaper = temp
                    selected_index = idx
                End If
            Next
            DataGridViewSrEnvios.Rows(selected_index).DefaultCellStyle.BackColor = Color.LightGreen

        End If

    End Sub

    Private Sub _handu_nacional_quote(sale_order_id, info_to, info_from, info_product)

        ' A weight of 0 or less, or above 200, matches no band, so the cost stays 0 and no
        ' quote row is added.
        Dim kgs As Double = info_product.Tables.Item(0).Rows.Item(0).Item("weight")
        Dim shipment_cost As Double
        Dim cp_dest As String = info_to.Tables.Item(0).Rows.Item(0).Item("shipping_zipcode")

        shipment_cost = 0

        ' Each band includes its upper limit and excludes its lower one; for example, 5 kg costs
        ' 130, 5.5 kg costs 180 and 20 kg costs 180.
        If kgs > 0 And kgs <= 5 Then
            shipment_cost = 130.00
        ElseIf kgs > 5 And kgs <= 20 Then
            shipment_cost = 180.00
        ElseIf kgs > 20 And kgs <= 40 Then
            shipment_cost = 245.00
        ElseIf kgs > 40 And kgs <= 60 Then
            shipment_cost = 380.00
        ElseIf kgs > 60 And kgs <= 100 Then
            shipment_cost = 530.00
        ElseIf kgs > 100 And kgs <= 150 Then
            shipment_cost = 620.0
        ElseIf kgs > 150 And kgs <= 200 Then
            shipment_cost = 760.0
        End If

        Dim has_coverage As Boolean = False

        ' The coverage table is queried only when a band matched, so an unpriced weight costs no
        ' database call.
        If shipment_cost <> 0 Then
            Dim cvg_dt As Integer
            Dim cvg_cmd As MySqlConnector.MySqlCommand = New MySqlConnector.MySqlCommand

            ' The query counts the coverage rows for this zipcode under carrier_id 20, and any
            ' count above zero means the zipcode is covered.
            cvg_cmd.CommandText = "SELECT count(*) as cont FROM zipcode_coverage WHERE zipcode = @zipcode AND carrier_id=20 GROUP BY zipcode;"
            cvg_cmd.Parameters.AddWithValue("@zipcode", cp_dest)
            cvg_dt = ModelMain._execScalar(cvg_cmd)

            If cvg_dt > 0 Then
                has_coverage = True
            Else
                has_coverage = False
            End If

            If has_coverage Then
                ' The array has six elements (indices 0 to 5), filled in the grid's column order:
                ' an unchecked flag, the service code, the type, the value "3", the cost and "x6".
                Dim rowdata(5) As String

                rowdata(0) = CStr(False)
                rowdata(1) = "HANDU-NAL"
                rowdata(2) = "Terrestre"
                rowdata(3) = "3"
                rowdata(4) = shipment_cost
                rowdata(5) = CStr("x6")

                DataGridViewSrEnvios.Rows.Add(rowdata)
            End If
        End If

    End Sub


#End Region


End Class
