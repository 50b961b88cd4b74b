' Creates a shipping label for one sale order through one of three carrier routes and records the
' result in the database. _mkzfedex_label and _estafeta_label read the origin warehouse from
' ShipmentFormCB and the product from ProductIdLbl, load warehouse, product and order rows into
' DataSets, and pass them to carrier helper modules. _srenvios_label instead posts a rate id to an
' HTTP endpoint read from m_configuration. On success each route inserts a
' sale_order_tracking_number row, copies the tracking number into sale_order_header and inserts a
' shipping_label_info row, reusing one MySqlCommand whose parameters build up across those writes.
Imports MerchantBLLWPF
Imports MySqlConnector

Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Gets a label from modelofedex.CreaGuia and rejects replies of ERROR or FAILURE severity. It
    ''' stores the master tracking number and first label image, then calls CreaCartaPorte, whose
    ''' result only picks the message shown. Failures inside the Try are shown, logged through
    ''' _addRequestTrack and return False.
    ''' </summary>
    Private Function _mkzfedex_label(ByVal sale_order_id As Object, ByVal id_rate As Object,
                                     ByVal amount As Object) As Boolean
        Dim Res_Wait As String
        Dim ErrorMessage As String

        Dim cmdDest As New MySqlConnector.MySqlCommand
        Dim cmdPro As New MySqlConnector.MySqlCommand
        Dim cmdFrom As New MySqlConnector.MySqlCommand
        Dim setupScript As String

        'Separacion de id
        Dim str2 As String
        Dim numberSearchString2 As String
        ' Runs before the Try, so an exception here, such as one from an empty selection, is not
        ' caught by this method.
        str2 = ShipmentFormCB.SelectedValue.ToString()
        numberSearchString2 = Me.ProductIdLbl.Text
        ' Built before any query so the catch block can log which order, warehouse and product the
        ' attempt used.
        ErrorMessage = "sale_order_id: " & Convert.ToString(sale_order_id) & ", warehouse_id: " & str2 & ", product_id: " & numberSearchString2
        'Cabecera
        cmdDest.CommandText = "select a.warehouse_id,
       a.warehouse_name,a.reference,a.address_1,a.address_2,a.active,a.warehouse_type_id,a.company,
       a.contact_name,a.contact_phone,a.contact_email,a.country,a.city,a.state,a.zipcode,a.comments_reference,
       a.statecode, zs.zipcode as zipcode_2, zs.state as state_2 from warehouse as a left outer join zipcode_state zs on a.zipcode = zs.zipcode where warehouse_id = @warehouse_id;"
        cmdDest.Parameters.AddWithValue("@warehouse_id", str2)

        cmdPro.CommandText = "select product_id, product_name, weight, height, width, length, seller_sku,category_id, product_real_cost from product where product_id = @product_id;"
        cmdPro.Parameters.AddWithValue("@product_id", numberSearchString2)

        ' DEFINIDA POR TI: Creas la proyección que necesites...
        setupScript = "SELECT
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
            a.comments,
            a.total_cost_tax_inc,
            zs.zipcode,
            zs.state, 
            sod.quantity    
            FROM
            sale_order_header AS a
            left outer join zipcode_state zs on a.shipping_zipcode = zs.zipcode
            left outer join sale_order_detail as sod on a.sale_order_id=sod.sale_order_id 
            WHERE
            a.sale_order_id = @sale_order_id;"

        cmdFrom.CommandText = setupScript
        cmdFrom.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        ' These three loads run outside the Try; the Rows(0) lookups below run inside it, so an
        ' empty result there is caught and reported.
        Dim dts_From As DataSet = ModelMain._GetDataSet(cmdDest, "info_from")
        Dim dtsu As DataSet = ModelMain._GetDataSet(cmdPro, "info_product")
        Dim dtsr As DataSet = ModelMain._GetDataSet(cmdFrom, "info_to")

        Dim resp As wsFedexShip.ProcessShipmentReply

        Try
            resp = modelofedex.CreaGuia(dts_From.Tables(0).Rows(0),
                                        dtsr.Tables(0).Rows(0),
                                        dtsu.Tables(0).Rows(0),
                                        sale_order_id,
                                        "0")

            ' Notifications(0) supplies the text, so only the first notification reaches the user
            ' and the log.
            If resp.HighestSeverity = wsFedexShip.NotificationSeverityType.[ERROR] Or resp.HighestSeverity = wsFedexShip.NotificationSeverityType.FAILURE Then
                Throw New Exception("No se pudo crear Lormelix-Fedex: " & resp.Notifications(0).Message)
            End If

            Dim cmd As New MySqlConnector.MySqlCommand
            cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_FEDEXURLLABEL';"
            Dim endpointolocal As String = ModelMain._execScalar(cmd)

            ' The master tracking number is the value written to all three tables and passed to
            ' CreaCartaPorte.
            Res_Wait = resp.CompletedShipmentDetail.MasterTrackingId.TrackingNumber


            Dim TrackingDocument As String = ""

            ' Only the first package and the first part of its label are kept.
            Dim bytes() As Byte = resp.CompletedShipmentDetail.CompletedPackageDetails(0).Label.Parts(0).Image
            Dim docBase64 = System.Convert.ToBase64String(bytes)
            ' Base64 length is 4 per started group of 3 bytes, so 6 bytes give 8 characters and
            ' are rejected while 7 bytes give 12 and pass; the throw comes before any insert, so
            ' nothing is stored.
            If Len(docBase64) < 10 Then
                Throw New Exception("No se pudo descargar guia: Documento Vacio")
            End If

            ' Parameters added here stay on cmd, so the UPDATE below reuses @sale_order_id and
            ' @tracking_number without adding them again.
            cmd.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id, tracking_number, tracking_base64 ,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
            cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
            cmd.Parameters.AddWithValue("@tracking_number", Res_Wait)
            cmd.Parameters.AddWithValue("@tracking_base64", docBase64)
            ModelMain._InsertUpdateData(cmd)

            cmd.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
            ModelMain._InsertUpdateData(cmd)

            ' Strips thousands separators before storing, for example "1,250.00" becomes
            ' "1250.00"; amount is ByVal, so only the local copy changes.
            amount = amount.ToString.Replace(",", "")

            cmd.CommandText = "INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id,@tracking_number,'Fedex',@service_type,@shipment_cost,1,@user_id, NOW());"
            ' modelofedex.Tipo is read after CreaGuia has run and stored as the service type.
            cmd.Parameters.AddWithValue("@service_type", modelofedex.Tipo)
            cmd.Parameters.AddWithValue("@shipment_cost", amount)
            cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
            ModelMain._InsertUpdateData(cmd)

            'Carta porte
            If modelofedex.CreaCartaPorte(dts_From.Tables(0).Rows(0),
                                          dtsr.Tables(0).Rows(0),
                                          dtsu.Tables(0).Rows(0),
                                          sale_order_id,
                                          "0",
                                          Res_Wait) = True Then
                SaleOrderDetailForm.TrackingNumberTxt.Text = Res_Wait
                Telerik.WinControls.RadMessageBox.ShowInTaskbar = True
                Telerik.WinControls.RadMessageBox.Show("Se creo correctamente la guia para este pedido: " + Res_Wait, "Aviso",
                                                       System.Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Info)
            Else
                SaleOrderDetailForm.TrackingNumberTxt.Text = Res_Wait
                Telerik.WinControls.RadMessageBox.ShowInTaskbar = True
                Telerik.WinControls.RadMessageBox.Show("Se creo correctamente la guia para este pedido: " + Res_Wait + ", pero sin Carta Porte", "Aviso",
                                                       System.Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Exclamation)
            End If

            Return True
        Catch ex As System.Exception
            Telerik.WinControls.RadMessageBox.ShowInTaskbar = True
            Telerik.WinControls.RadMessageBox.Show(ex.Message, "Error", System.Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Error)
            ' The fixed "0" and the source label tag this log entry; the order id comes from
            ' SaleOrderDetailForm, not from sale_order_id.
            ModelMain._addRequestTrack(ErrorMessage, ex.Message, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Fedex")
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Uses ModelEstafeta._createEstafetaLabel, which returns response XML or "0". With no Try
    ''' here, XML, conversion or database errors reach the caller instead of returning False. The
    ''' stored label is the first labelPDF element's inner XML and the tracking number comes from
    ''' the multiRef element whose id is "id2".
    ''' </summary>
    Public Function _estafeta_label(ByVal sale_order_id As Object, ByVal id_rate As Object,
                                    ByVal amount As Object) As Boolean

        Dim cmdDest As New MySqlConnector.MySqlCommand
        Dim cmdPro As New MySqlConnector.MySqlCommand
        Dim cmdFrom As New MySqlConnector.MySqlCommand
        Dim setupScript, id_source, id_product, xmlDataResponse As String

        id_source = ShipmentFormCB.SelectedValue.ToString()
        id_product = Me.ProductIdLbl.Text

        'separacion de ID
        cmdDest.CommandText = "select * from warehouse where warehouse_id = @warehouse_id;"
        cmdDest.Parameters.AddWithValue("@warehouse_id", id_source)

        ' Unlike the Fedex query, this one includes is_kit and leaves out category_id and
        ' product_real_cost.
        cmdPro.CommandText = "select product_id,product_name,weight,height,width,length,seller_sku,is_kit from product where product_id = @product_id;"
        cmdPro.Parameters.AddWithValue("@product_id", id_product)
        ' Unlike the Fedex query, this has no joins, so it returns at most one row per order and
        ' carries no quantity; quantity comes from the form below.
        setupScript = "SELECT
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

        cmdFrom.CommandText = setupScript
        cmdFrom.Parameters.AddWithValue("@sale_order_id", sale_order_id)

        Dim dts_From As DataSet = ModelMain._GetDataSet(cmdDest, "info_from")
        Dim dtsu As DataSet = ModelMain._GetDataSet(cmdPro, "info_product")
        Dim dtsr As DataSet = ModelMain._GetDataSet(cmdFrom, "info_to")
        ' Implicit String to Integer conversion; empty or non-numeric text throws here, before the
        ' helper runs.
        Dim quantity As Integer = SaleOrderDetailForm.QuantityTxt.Text
        xmlDataResponse = ModelEstafeta._createEstafetaLabel(sale_order_id, dtsr, dts_From, dtsu, quantity)

        ' "0" is the helper's failure value; returning here writes nothing and shows no message.
        If xmlDataResponse = "0" Then
            Return False
        End If

        Dim _xml As New Xml.XmlDocument
        _xml.LoadXml(xmlDataResponse)
        ' If no labelPDF element exists, Item(0) is Nothing and reading InnerXml throws.
        Dim _xmlNode As String = _xml.GetElementsByTagName("labelPDF").Item(0).InnerXml

        ' "NA" is what gets stored when no multiRef element has id "id2".
        Dim trackingNUmberLabel As String = "NA"

        Dim xmlNode As System.Xml.XmlNodeList = _xml.GetElementsByTagName("multiRef")
        For intIndex As Integer = 0 To xmlNode.Count - 1
            Dim xmlElement As System.Xml.XmlElement = xmlNode(intIndex)

            ' The loop does not stop at the first match, so if several elements have id "id2" the
            ' last one wins; an element with no id attribute makes Attributes("id") Nothing and
            ' throws.
            If xmlElement.Attributes("id").Value = "id2" Then
                ' xmlElement("resultDescription") returns the first child element with that name.
                trackingNUmberLabel = xmlElement("resultDescription").InnerText
            End If
        Next

        Dim cmdInsert As New MySqlConnector.MySqlCommand
        cmdInsert.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
        cmdInsert.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        cmdInsert.Parameters.AddWithValue("@tracking_number", trackingNUmberLabel)
        cmdInsert.Parameters.AddWithValue("@tracking_base64", _xmlNode)
        ModelMain._InsertUpdateData(cmdInsert)

        cmdInsert.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
        ModelMain._InsertUpdateData(cmdInsert)

        ' Service type is the fixed literal 'Terrestre', and amount is stored as passed, without
        ' the comma stripping done in _mkzfedex_label.
        cmdInsert.CommandText = "INSERT INTO shipping_label_info (sale_order_id,tracking_number,carrier_name,service_type,shipment_cost,shipment_type,user_id,date_created) 
                    VALUES(@sale_order_id,@tracking_number,'Estafeta','Terrestre',@shipment_cost,1,@user_id, NOW());"
        cmdInsert.Parameters.AddWithValue("@shipment_cost", amount)
        cmdInsert.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        ModelMain._InsertUpdateData(cmdInsert)

        MsgBox("Se creo correctamente la guia para este pedido: " & trackingNUmberLabel, MsgBoxStyle.Information, "Aviso")

        Return True

    End Function
    ''' <summary>
    ''' Note that id_rate comes first here, unlike the other two methods. It posts the rate id,
    ''' reads a JSON reply and treats any status other than "ERROR" as success. It then downloads
    ''' the label from label_url and saves it. Both success and caught failures are logged through
    ''' _addRequestTrack with the request body and reply.
    ''' </summary>
    Public Function _srenvios_label(ByVal id_rate As Object, ByVal sale_order_id As Object, ByVal carrier_name As Object, ByVal service_type As Object, ByVal amount As Object) As Boolean
        Dim trackingNumber As String
        Dim donwloadLink As String
        Dim trakingurl As String
        Dim rate As String
        Dim textPost As String
        Dim response As String
        Dim warningFlag As String

        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "SELECT value FROM m_configuration WHERE name = 'ENDPOINT_SKYDROPLABEL';"
        Dim endpointolocal As String = ModelMain._execScalar(cmd)

        ' Created before the Try, so a missing or malformed endpoint value throws to the caller.
        Dim myWebrequest As System.Net.HttpWebRequest =
        CType(System.Net.WebRequest.Create(endpointolocal),
        System.Net.HttpWebRequest)

        Try
            myWebrequest.Headers("Authorization") =
         "Bearer YOUR_SRENVIOS_API_TOKEN"
            myWebrequest.Headers("cache-control") = "no-cache"
            myWebrequest.Method = "POST"
            myWebrequest.ContentType = "application/json"

            ' id_rate is concatenated without quotes, so it must already be valid JSON number
            ' text, for example 123 gives "rate_id": 123.
            textPost = "{
                            ""rate_id"": " & id_rate & ",
                            ""label_format"": ""pdf""
                          }"
            Using reqStream As System.IO.Stream = myWebrequest.GetRequestStream()
                ' Enumerable.Count on the encoded array gives the byte length, so multi-byte
                ' characters are written in full.
                reqStream.Write(
  System.Text.Encoding.UTF8.GetBytes(textPost), 0,
     Enumerable.Count(System.Text.Encoding.UTF8.GetBytes(textPost)))
            End Using


            ' GetResponse throws a WebException on an error status, which goes straight to the
            ' catch without parsing a reply.
            Using myresponse As System.Net.HttpWebResponse =
    CType(myWebrequest.GetResponse(), System.Net.HttpWebResponse)

                Using rdr As New System.IO.StreamReader(
              myresponse.GetResponseStream())

                    response = rdr.ReadToEnd()
                End Using
            End Using
            Dim jsonEST As String = response
            Dim jsondeserialized As MerchantBLLWPF.Modelos.clsRespuestaEtiquetaSrEnvios =
               Newtonsoft.Json.JsonConvert.DeserializeObject(Of MerchantBLLWPF.Modelos.clsRespuestaEtiquetaSrEnvios)(jsonEST)
            warningFlag = jsondeserialized.data.attributes.status
            ' A missing status counts as success; only the exact text "ERROR" takes the error
            ' branch.
            If IsNothing(warningFlag) OrElse warningFlag <> "ERROR" Then
                trackingNumber = jsondeserialized.data.attributes.tracking_number
                donwloadLink = jsondeserialized.data.attributes.label_url
                trakingurl = jsondeserialized.data.attributes.tracking_url_provider
                rate = jsondeserialized.data.attributes.rate_id
                ' Read now but used only by the extra shipping_label_info row below.
                Dim deliveryNuber As String = jsondeserialized.data.attributes.payload.object_dto

                Dim myWebClient As New System.Net.WebClient()

                ' Download errors throw into the catch; nothing has been written to the database
                ' yet at this point.
                Dim bytes() As Byte = myWebClient.DownloadData(donwloadLink)
                Dim bs64Document As String = Convert.ToBase64String(bytes)
                ' This early return shows a message but, unlike the other failure paths, makes no
                ' _addRequestTrack call.
                If Len(bs64Document) < 10 Then
                    MsgBox("No se pudo generar guia: Documento Vacio", MsgBoxStyle.Critical, "Error")
                    Return False
                End If

                ' As in the other methods, each statement reuses the parameters already on cmd, so
                ' the UPDATE and later inserts get @sale_order_id and @tracking_number from here.
                cmd.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                cmd.Parameters.AddWithValue("@tracking_number", trackingNumber)
                cmd.Parameters.AddWithValue("@tracking_base64", bs64Document)
                ModelMain._InsertUpdateData(cmd)

                cmd.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                ModelMain._InsertUpdateData(cmd)

                cmd.CommandText = "INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id,@tracking_number,@carrier_name,@service_type,@shipment_cost,1,@user_id, NOW());"
                cmd.Parameters.AddWithValue("@carrier_name", carrier_name)
                cmd.Parameters.AddWithValue("@service_type", service_type)
                cmd.Parameters.AddWithValue("@shipment_cost", amount)
                cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                ModelMain._InsertUpdateData(cmd)

                ' String.Compare on the Object carrier_name ignores case under current culture;
                ' only that one carrier gets a second shipping_label_info row.
                If String.Compare(carrier_name, "PAQUETEXPRESS", StringComparison.CurrentCultureIgnoreCase) = 0 Then
                    ' Same columns as the row above, but the tracking_number column holds
                    ' deliveryNuber; the other parameters are already on cmd.
                    cmd.CommandText = "INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) VALUES(@sale_order_id,@delivery_number,@carrier_name,@service_type,@shipment_cost,1,@user_id, NOW());"
                    cmd.Parameters.AddWithValue("@delivery_number", deliveryNuber)
                    ModelMain._InsertUpdateData(cmd)
                End If

                SaleOrderDetailForm.TrackingNumberTxt.Text = trackingNumber


                MsgBox("Se creo correctamente la guia para este pedido: " + trackingNumber, MsgBoxStyle.Information, "Aviso")
                ' Logged only after all writes succeed, with the full request body and raw reply.
                ModelMain._addRequestTrack(textPost, response, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Sr. Envios")
                Return True
            Else
                ' With no error_message list the exception text is the status itself, so the user
                ' sees "ERROR".
                If IsNothing(jsondeserialized.data.attributes.error_message) Then
                    Throw New Exception(warningFlag)
                End If
                ' Only the first entry of error_message is reported.
                Throw New Exception(jsondeserialized.data.attributes.error_message.Item(0).message)
            End If

        Catch ex As System.Exception
            ' response is overwritten with the exception text so the log below records the failure
            ' reason rather than any reply body.
            response = ex.Message
            MsgBox("Ocurrio un error al crear guia: " + Environment.NewLine + ex.Message, MsgBoxStyle.Critical, "Error")
            ModelMain._addRequestTrack(textPost, response, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Sr. Envios")
            Return False
        End Try

    End Function
End Class
