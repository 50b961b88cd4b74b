' Quotes and labels shipments through the RedpackWS service for the sale order shown on the form,
' and logs each request and response with _addRequestTrack. RedPack_Quote builds a Guia from the
' recipient row, the selected warehouse and the first product row, and keeps it in the form field
' guia. It first checks coverage by postal codes, and only then asks for rates, adding grid rows
' for the returned quotes. RedPack_label must run after a quote, because it resends that stored
' Guia to get a tracking number and label. On success it saves them to three tables, updates the
' order form and retires the folio it used.
Imports MerchantBLLWPF.wsRedPack
Imports Newtonsoft.Json
Imports Telerik.WinControls

Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The configuration reads, the warehouse lookup and the folio read all run before the Try. A
    ''' failure in any of them reaches the caller instead of the error log.
    ''' </summary>
    Public Sub RedPack_Quote(sale_order_id As String, info_to As DataTable, info_from As DataTable, info_product As DataTable)
        Dim textoerror As String
        Dim textojson As String
        Dim myCmd As New MySqlConnector.MySqlCommand
        myCmd.CommandText = "SELECT value FROM m_configuration WHERE name='RedPack_ID'"
        Dim redpack_id As Integer = _execScalar(myCmd)

        myCmd.CommandText = "SELECT value FROM m_configuration WHERE name='RedPack_PIN'"
        Dim redpack_pin As String = _execScalar(myCmd)

        myCmd.CommandText = "SELECT value FROM m_configuration WHERE name='RedPack_Cliente'"
        Dim redpack_cliente As String = _execScalar(myCmd)

        ' The warehouse comes from the combo box selection. The parameters are cleared so the same
        ' command object can run the folio query without parameters.
        myCmd.CommandText = "select * from warehouse where warehouse_id = @warehouse_id"
        myCmd.Parameters.AddWithValue("@warehouse_id", ShipmentFormCB.SelectedValue)
        Dim dtWh = _GetDataTable(myCmd)
        myCmd.Parameters.Clear()

        ' Only the first warehouse row is used, so an empty result throws here, outside the Try.
        Dim infoFrom As DataRow = dtWh.Rows(0)

        ' The first active folio for carrier 6 becomes the guide number. RedPack_label sets it
        ' inactive after a label succeeds, so later quotes pick a different folio.
        myCmd.CommandText = "SELECT folio FROM sale_order_folio WHERE estatus=1 AND carrier_id=6;"
        folioredpack = _execScalar(myCmd)
        textojson = ""


        Try
            Dim wsRedPack As New RedpackWS
            ' The Guia is kept on the form rather than in a local, so RedPack_label can continue
            ' from this same object.
            Me.guia = New Guia
            Me.guia.moneda = redpack_cliente
            Me.guia.numeroDeGuia = folioredpack
            Me.guia.referencia = sale_order_id
            Me.guia.flag = 0
            Me.guia.flagSpecified = True

            Me.guia.tipoEntrega = New IdDesc
            Me.guia.tipoEntrega.id = 2
            Me.guia.tipoEntrega.descripcion = ""
            Me.guia.tipoEntrega.idSpecified = True

            Me.guia.tipoEnvio = New IdDesc
            Me.guia.tipoEnvio.id = 1
            Me.guia.tipoEnvio.descripcion = ""
            Me.guia.tipoEnvio.idSpecified = True

            Me.guia.tipoIdentificacion = New IdDesc
            Me.guia.tipoIdentificacion.id = 0
            Me.guia.tipoIdentificacion.descripcion = ""
            Me.guia.tipoIdentificacion.idSpecified = True

            ' One phone number is sent per address. LADA and extension are filled with "NA".
            Dim tels As New List(Of Telefono)
            Dim tel As New Telefono
            tel.telefono = info_to.Rows(0).Item("shipping_phone")
            tel.LADA = "NA"
            tel.extension = "NA"
            tels.Add(tel)

            Me.guia.consignatario = New Direccion
            Me.guia.consignatario.nombre_Compania = info_to.Rows(0).Item("shipping_recipient")
            Me.guia.consignatario.calle = info_to.Rows(0).Item("shipping_address1")
            Me.guia.consignatario.colonia_Asentamiento = info_to.Rows(0).Item("shipping_neighborhood")
            ' Int32.Parse throws on a blank or non-numeric zip code. The Catch below logs it, and
            ' no quote is shown.
            Me.guia.consignatario.codigoPostal = Int32.Parse(info_to.Rows(0).Item("shipping_zipcode").ToString)
            Me.guia.consignatario.numeroExterior = info_to.Rows(0).Item("shipping_address2")
            Me.guia.consignatario.numeroInterior = "NA"
            Me.guia.consignatario.codigoPostalSpecified = True
            Me.guia.consignatario.ciudad = info_to.Rows(0).Item("shipping_city")
            Me.guia.consignatario.estado = info_to.Rows(0).Item("shipping_state")
            Me.guia.consignatario.contacto = info_to.Rows(0).Item("shipping_recipient")
            Me.guia.consignatario.email = "NA"
            Me.guia.consignatario.pais = "México"
            Me.guia.consignatario.referenciaUbicacion = info_to.Rows(0).Item("comments")
            Me.guia.consignatario.telefonos = tels.ToArray

            Dim tels2 As New List(Of Telefono)
            Dim tel2 As New Telefono
            tel2.telefono = infoFrom.Item("contact_phone")
            tel2.LADA = "NA"
            tel2.extension = "NA"
            tels2.Add(tel2)

            Me.guia.remitente = New Direccion
            Me.guia.remitente.nombre_Compania = infoFrom.Item("company")
            Me.guia.remitente.calle = infoFrom.Item("address_1")
            Me.guia.remitente.colonia_Asentamiento = infoFrom.Item("address_2")
            Me.guia.remitente.codigoPostal = Int32.Parse(infoFrom.Item("zipcode").ToString)
            ' The exterior number repeats address_1, while colonia takes address_2.
            Me.guia.remitente.numeroExterior = infoFrom.Item("address_1")
            Me.guia.remitente.numeroInterior = "NA"
            Me.guia.remitente.codigoPostalSpecified = True
            Me.guia.remitente.ciudad = infoFrom.Item("city")
            Me.guia.remitente.estado = infoFrom.Item("state")
            Me.guia.remitente.contacto = infoFrom.Item("contact_name")
            Me.guia.remitente.email = infoFrom.Item("contact_email")
            Me.guia.remitente.pais = "México"
            Me.guia.remitente.referenciaUbicacion = "NA"
            Me.guia.remitente.telefonos = tels2.ToArray


            ' Every dimension starts at zero with its Specified flag set, so it is always
            ' serialized. Single.TryParse writes 0 when the text does not parse, so "12.5" gives
            ' 12.5 and "" gives 0. Parsing uses the current culture.
            Dim pq As New Paquete
            pq.alto = 0
            pq.ancho = 0
            pq.largo = 0
            pq.peso = 0
            pq.consecutivo = 0
            pq.altoSpecified = True
            pq.anchoSpecified = True
            pq.largoSpecified = True
            pq.pesoSpecified = True
            pq.consecutivoSpecified = True

            Dim lg As String = info_product.Rows(0).Item("height").ToString()
            Single.TryParse(lg, pq.alto)

            Dim ancho As String = info_product.Rows(0).Item("width").ToString()
            Single.TryParse(ancho, pq.ancho)

            Dim largo As String = info_product.Rows(0).Item("length").ToString()
            Single.TryParse(largo, pq.largo)

            Dim peso As String = info_product.Rows(0).Item("weight").ToString()
            Single.TryParse(peso, pq.peso)

            pq.descripcion = info_product.Rows(0).Item("seller_sku")

            ' Only the first product row becomes a package, even when info_product holds more
            ' rows.
            Dim pquetes As New List(Of Paquete)
            pquetes.Add(pq)

            Me.guia.paquetes = pquetes.ToArray
            Dim guias As New List(Of Guia)
            guias.Add(Me.guia)

            ' The request is captured as JSON before any service call, so both the success log and
            ' the error log can record it.
            textojson = JsonConvert.SerializeObject(guias)

            ' The coverage check uses a separate Guia that carries only the two postal codes, not
            ' the full shipment.
            Dim g As New MerchantBLLWPF.wsRedPack.Guia
            g.remitente = New MerchantBLLWPF.wsRedPack.Direccion
            g.remitente.codigoPostal = Int32.Parse(infoFrom.Item("zipcode").ToString)
            g.remitente.codigoPostalSpecified = True
            g.consignatario = New MerchantBLLWPF.wsRedPack.Direccion
            g.consignatario.codigoPostal = Int32.Parse(info_to.Rows(0).Item("shipping_zipcode").ToString)
            g.consignatario.codigoPostalSpecified = True

            Dim ListaGuias As New List(Of MerchantBLLWPF.wsRedPack.Guia)
            ListaGuias.Add(g)
            ListaGuias = wsRedPack.coberturaNacional(redpack_pin, redpack_id, True, ListaGuias.ToArray).ToList
            ' g still refers to the request object until it is reassigned below. This log
            ' therefore pairs the sent request with the returned list.
            Dim respuestajsoncobertura As String = JsonConvert.SerializeObject(g)
            _addRequestTrack(respuestajsoncobertura, JsonConvert.SerializeObject(ListaGuias), "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Cobertura RedPack")

            ' Coverage is true when any returned quote's equivalencia equals "DOMICILIO", ignoring
            ' case. If cotizaciones is Nothing, the loop throws and the error is logged.
            g = ListaGuias(0)
            Dim cobertura As Boolean = False
            For Each cot In g.cotizaciones
                If (String.Compare(cot.tipoServicio.equivalencia, "DOMICILIO", StringComparison.CurrentCultureIgnoreCase) = 0) Then
                    cobertura = True
                End If
            Next
            If cobertura Then

                ' The full Guia is sent for rating, and the response replaces Me.guia.
                ' RedPack_label later resends this returned object.
                guias = wsRedPack.cotizacionNacional(redpack_pin, redpack_id, True, guias.ToArray).ToList
                Me.guia = guias(0)
                respuestajsoncobertura = JsonConvert.SerializeObject(Me.guia)
                ' Rows are added only when the first result status is 1. The grid receives one row
                ' per quote whose tipoServicio.id is 2.
                If (Me.guia.resultadoConsumoWS(0).estatus = 1) Then
                    For Each cot In Me.guia.cotizaciones
                        If cot.tipoServicio.id = 2 Then
                            ' Each value is turned into a string in grid column order, so False
                            ' becomes "False".
                            Dim testReg As String() = New String() {False, "REDPACK MKZ", cot.tipoServicio.descripcion, "10", cot.tarifa, "x7"}
                            DataGridViewSrEnvios.Rows.Add(testReg)
                        End If

                    Next
                End If
                ' The rating exchange is logged whatever the status was.
                _addRequestTrack(textojson, JsonConvert.SerializeObject(guias), "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Cotizacion RedPack")
            End If

        Catch ex As Exception
            ' If the failure happens before serialization, textojson is still empty, so the log
            ' holds only the message.
            textoerror = ex.Message
            _addRequestTrack(textojson, textoerror, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch Error RedPack")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when a label is created and False on a service error or exception. Me.guia must
    ''' already be set by RedPack_Quote, or the assignment below throws outside the Try.
    ''' </summary>
    Public Function RedPack_label(sale_order_id As String, id_rate As String, amount As String, tipoServicio As String)
        Dim errortext As String
        Dim jsontext As String

        Dim myCmd As New MySqlConnector.MySqlCommand
        myCmd.CommandText = "SELECT value FROM m_configuration WHERE name='RedPack_ID'"
        Dim redpack_id As Integer = _execScalar(myCmd)

        myCmd.CommandText = "SELECT value FROM m_configuration WHERE name='RedPack_PIN'"
        Dim redpack_pin As String = _execScalar(myCmd)

        ' The folio is read again here, so the label uses the current first active folio rather
        ' than a value stored by the quote.
        myCmd.CommandText = "SELECT folio FROM sale_order_folio WHERE estatus=1 AND carrier_id=6"
        folioredpack = _execScalar(myCmd)
        jsontext = ""

        Dim wsRedPack As New RedpackWS
        Me.guia.numeroDeGuia = folioredpack
        ' Quote results are cleared and the service type is forced to id 1, so the label request
        ' carries only shipment data.
        Me.guia.cotizaciones = Nothing
        Me.guia.auxiliar = Nothing
        Me.guia.resultadoConsumoWS = Nothing
        Me.guia.tipoServicio = New IdDesc
        Me.guia.tipoServicio.id = 1
        Me.guia.tipoServicio.descripcion = ""
        Me.guia.tipoServicio.idSpecified = True
        Dim guias As New List(Of Guia)
        guias.Add(Me.guia)
        jsontext = JsonConvert.SerializeObject(guias)

        Try

            guias = wsRedPack.documentacion(redpack_pin, redpack_id, True, guias.ToArray).ToList

            Me.guia = guias(0)

            ' Only the first result status decides success. The label bytes of the first package
            ' are stored as base64 text.
            If (Me.guia.resultadoConsumoWS(0).estatus = 1) Then
                Dim guiaorder = Me.guia.numeroDeGuia
                Dim guiabase64 = Convert.ToBase64String(guia.paquetes(0).formatoEtiqueta)
                'Guardar guiaorder.ToString() en la base de datos y el arreglo byte en la bd
                myCmd.Parameters.Clear()
                myCmd.CommandText = "INSERT INTO sale_order_tracking_number (sale_order_id,tracking_number,tracking_base64,date_created) VALUES(@sale_order_id, @tracking_number, @tracking_base64,NOW());"
                myCmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
                myCmd.Parameters.AddWithValue("@tracking_number", guiaorder)
                myCmd.Parameters.AddWithValue("@tracking_base64", guiabase64)
                _InsertUpdateData(myCmd)

                ' This reuses the @sale_order_id and @tracking_number parameters still bound from
                ' the insert above.
                myCmd.CommandText = "UPDATE sale_order_header SET tracking_number = @tracking_number WHERE sale_order_id = @sale_order_id"
                _InsertUpdateData(myCmd)

                ' The new parameters are added to the same collection, so this insert sees all
                ' five parameters. They are cleared only afterwards.
                myCmd.CommandText = "INSERT INTO shipping_label_info (sale_order_id, tracking_number, carrier_name, service_type, shipment_cost, shipment_type, user_id, date_created) 
                    VALUES(@sale_order_id,@tracking_number,'REDPACK','Terrestre',@amount,1,@user_id, NOW());"
                myCmd.Parameters.AddWithValue("@amount", amount)
                myCmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                _InsertUpdateData(myCmd)
                myCmd.Parameters.Clear()

                SaleOrderDetailForm.TrackingNumberTxt.Text = guiaorder.ToString()

                ' The folio's status is set to 0, so the folio queries above stop returning it for
                ' later guides.
                myCmd.CommandText = "UPDATE sale_order_folio SET estatus = 0 WHERE carrier_id=6 AND folio = " & folioredpack
                _InsertUpdateData(myCmd)
                _addRequestTrack(jsontext, JsonConvert.SerializeObject(guias), "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch RedPack")
                MsgBox("Se creo correctamente la guia para este pedido: " + guiaorder, vbInformation + vbOKOnly, "Aviso")
                Return True
            Else
                ' On a non-1 status, the service's description is shown and the exchange is
                ' logged, and nothing is written to the database.
                RadMessageBox.Show("Error en RedPack: " + guia.resultadoConsumoWS(0).descripcion, "Error RedPack", Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Error)
                _addRequestTrack(jsontext, JsonConvert.SerializeObject(guias), "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch RedPack")
                Return False
            End If


        Catch ex As Exception
            ' An exception is logged with the request JSON that was built before the call, and the
            ' method returns False.
            errortext = ex.Message
            _addRequestTrack(jsontext, errortext, "0", SaleOrderDetailForm.SaleOrderIdTxt.Text, "Merch RedPack")
            Return False
        End Try

    End Function
End Class
