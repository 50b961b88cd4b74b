Imports System.IO
Imports MySqlConnector
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

''' <summary>
''' Salidas: the links, Enter in the search box, the double-click to the order, the row colours, the
''' export and Aplicar (the action chosen in ActionMerchantCB over the ticked rows, with the results
''' in WarehouseDeliveryOrderListLog).
''' </summary>
Partial Public Class WarehouseDeliveryOrderList
    Inherits RadForm

    Private Sub SearchTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SearchTxt.KeyPress
        ' Only Enter (character 13) starts the search; any other key is typed into the box as
        ' usual.
        If e.KeyChar = Convert.ToChar(13) Then
            Call _SearchWarehouseDeliveryOrderList()
        End If
    End Sub

    Private Sub LinkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSelectAll.LinkClicked
        ' Every grid row gets its "chk" cell set; both the export and Aplicar decide which rows to
        ' use from this column alone.
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows(i).Cells("chk").Value = True
        Next
    End Sub

    Private Sub LinkUnselectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkUnselectAll.LinkClicked
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows(i).Cells("chk").Value = False
        Next
    End Sub

    ''' <summary>
    ''' Writes the ticked rows, visible columns only, to C:\MerchantExportCBT\salidas_MDmin.txt
    ''' (";" separated, null cells as NA). The folder is not opened: Process.Start of a folder
    ''' fails under this Mono (see README).
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The time stamp in the name goes down to milliseconds (17 digits from yyyyMMddHHmmssfff),
        ' so each export writes a new file.
        Dim fecha As Date = DateTime.Now
        Dim sPath As String = "C:\MerchantExportCBT"
        If Not Directory.Exists(sPath) Then
            Directory.CreateDirectory(sPath)
        End If
        Dim objWriter As StreamWriter = File.CreateText(sPath & "\salidas_" & fecha.ToString("yyyyMMddHHmmssfff") & ".txt")
        Dim separador As String = ";"
        ' ColumnsCount holds the last column index, not the number of columns, so both loops run
        ' from 0 To ColumnsCount inclusive.
        Dim ColumnsCount As Integer = Me.DataGridView1.Columns.Count - 1
        Dim campos As New List(Of String)
        For colIndex As Integer = 0 To ColumnsCount
            If Me.DataGridView1.Columns(colIndex).Visible Then
                ' The separator is removed from names and values, so each line has exactly one
                ' field per visible column; e.g. a value "A;B" is written as "AB".
                campos.Add(Replace(Me.DataGridView1.Columns(colIndex).Name, separador, ""))
            End If
        Next
        ' The header line is written even when no row is ticked; in that case the file holds only
        ' the header.
        objWriter.WriteLine(String.Join(separador, campos))
        For rowIndex As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            If CBool(Me.DataGridView1.Rows(rowIndex).Cells("chk").Value) Then
                campos.Clear()
                For colIndex As Integer = 0 To ColumnsCount
                    If Me.DataGridView1.Columns(colIndex).Visible Then
                        Dim valor = Me.DataGridView1.Rows(rowIndex).Cells(colIndex).Value
                        If IsDBNull(valor) Or IsNothing(valor) Then
                            campos.Add("NA")
                        Else
                            ' CR and LF are removed so that a value spanning several lines stays
                            ' on its own row of the file.
                            campos.Add(Replace(valor.ToString().Replace(Chr(13), "").Replace(Chr(10), ""), separador, ""))
                        End If
                    End If
                Next
                objWriter.WriteLine(String.Join(separador, campos))
            End If
        Next
        ' Close flushes the buffered lines to the file; nothing is on disk for certain until this
        ' call.
        objWriter.Close()
        MsgBox("Se exporto correctamente")
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Index 2 is the sale_order_id column built by the search.
        If e.ColumnIndex <> 2 Or e.RowIndex < 0 Then Exit Sub
        ' The row's cells are copied into SaleOrderDetailForm's controls before ShowDialog; cells
        ' that may be null go through _texto with a default, the others are assigned directly.
        ' PaymentNameTxt receives shipping_recipient.
        Dim fila As DataGridViewRow = Me.DataGridView1.Rows(e.RowIndex)
        SaleOrderDetailForm.SaleOrderDetailIdLBL.Text = fila.Cells("sale_order_detail_id").Value
        SaleOrderDetailForm.CustomerIdLBL.Text = fila.Cells("customer_id").Value
        SaleOrderDetailForm.ProductNameTxt.Text = fila.Cells("product_name").Value
        SaleOrderDetailForm.SaleOrderStatusIdTxt.Text = fila.Cells("sale_order_status_id").Value
        SaleOrderDetailForm.SaleOrderStatusNameTxt.Text = fila.Cells("status_name").Value
        SaleOrderDetailForm.PaymentNameTxt.Text = _texto(fila.Cells("shipping_recipient").Value, "NA")
        SaleOrderDetailForm.ShippingIdNumberTxt.Text = _texto(fila.Cells("shipping_id_number").Value, "0")
        SaleOrderDetailForm.SODateAddTxt.Text = fila.Cells("date_add").Value.ToString
        SaleOrderDetailForm.ProductIdTXT.Text = fila.Cells("product_id").Value
        SaleOrderDetailForm.SellerSkuTxt.Text = fila.Cells("seller_sku").Value
        SaleOrderDetailForm.SupplierNameTxt.Text = _texto(fila.Cells("supplier_name").Value, "")
        SaleOrderDetailForm.QuantityTxt.Text = fila.Cells("quantity").Value
        SaleOrderDetailForm.SupplierIdTxt.Text = _texto(fila.Cells("supplier_id").Value, "0")
        SaleOrderDetailForm.CostTaxExcTxt.Text = _texto(fila.Cells("cost_tax_exc").Value, "0")
        SaleOrderDetailForm.CostTaxIncTxt.Text = _texto(fila.Cells("cost_tax_inc").Value, "0")
        SaleOrderDetailForm.ReferenceOrderTxt.Text = _texto(fila.Cells("reference_order_number").Value, "")
        SaleOrderDetailForm.ChannelTxt.Text = _texto(fila.Cells("customer_name").Value, "")
        SaleOrderDetailForm.CarrierTxt.Text = _texto(fila.Cells("carrier_name").Value, "")
        SaleOrderDetailForm.TrackingNumberTxt.Text = _texto(fila.Cells("tracking_number").Value, "")
        SaleOrderDetailForm.ShippingStatus.Text = _texto(fila.Cells("shipping_status").Value, "")
        ' As in the logs: no kit removes TabPage2, one order alone removes TabPage3.
        If _texto(fila.Cells("is_kit").Value, "0") = "0" Then
            SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
            SaleOrderDetailForm.isKitLBL.Text = 0
        Else
            SaleOrderDetailForm.isKitLBL.Text = 1
        End If
        ' A null count_items counts as 0, so null, 0 and 1 all remove TabPage3 and set isCartLBL
        ' to 0; e.g. count_items 3 keeps the tab and sets 1.
        If CInt(_texto(fila.Cells("count_items").Value, "0")) <= 1 Then
            SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
            SaleOrderDetailForm.isCartLBL.Text = 0
        Else
            SaleOrderDetailForm.isCartLBL.Text = 1
        End If
        ' The order id is filled last, just before the form opens modally.
        SaleOrderDetailForm.SaleOrderIdTxt.Text = fila.Cells("sale_order_id").Value
        SaleOrderDetailForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns vacio for DBNull or Nothing and ToString otherwise, e.g. DBNull with "0" gives "0"
    ''' and 12 gives "12"; an empty string stays "" rather than taking the default.
    ''' </summary>
    Private Shared Function _texto(valor As Object, vacio As String) As String
        If IsDBNull(valor) Or IsNothing(valor) Then Return vacio
        Return valor.ToString
    End Function

    ''' <summary>
    ''' Same colours as the logs: the order id by mediation status, SKU and product of kits in Beige.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' The header row arrives with index -1 and has no cells to style.
        If e.RowIndex < 0 Then Return
        ' The mediation and kit colouring run only when the grid has those columns, so the handler
        ' also works on a result without them.
        If Me.DataGridView1.Columns("mediation_status") IsNot Nothing Then
            Dim MedStatus As String = _texto(Me.DataGridView1.Rows(e.RowIndex).Cells("mediation_status").Value, "")
            ' Opened claims or disputes are red, closed ones yellow, and any return blue;
            ' everything else, including a null status read as "", is set back to White so a
            ' colour from an earlier status does not stay.
            If MedStatus = "claim_opened" Or MedStatus = "dispute_opened" Then
                Me.DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.IndianRed
            ElseIf MedStatus = "claim_closed" Or MedStatus = "dispute_closed" Then
                Me.DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightYellow
            ElseIf MedStatus = "return_opened" Or MedStatus = "return_closed" Then
                Me.DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightSkyBlue
            Else
                Me.DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.White
            End If
        End If
        If Me.DataGridView1.Columns("is_kit") IsNot Nothing AndAlso Not IsDBNull(Me.DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value) Then
            ' is_kit 1 gives Beige and any other number White; a null is_kit skips this step and
            ' leaves the existing style of both cells.
            Dim kitColor As Color = If(CInt(Me.DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value) = 1, Color.Beige, Color.White)
            Me.DataGridView1.Rows(e.RowIndex).Cells("seller_sku").Style.BackColor = kitColor
            Me.DataGridView1.Rows(e.RowIndex).Cells("product_name").Style.BackColor = kitColor
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen action to every ticked row; each order's result goes to the log window,
    ''' which is shown at the end, and the search runs again.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' A missing SelectedValue becomes Nothing, which the VB = operator treats as equal to "",
        ' so the check below also catches it.
        Dim action As String = CStr(ActionMerchantCB.SelectedValue)
        ' The ticked rows are gathered before any action runs, so every branch works on the same
        ' fixed list.
        Dim filas As New List(Of DataGridViewRow)
        For Each row As DataGridViewRow In DataGridView1.Rows
            If CBool(row.Cells("chk").Value) Then filas.Add(row)
        Next
        ' "-------" is the separator entry of the action list and is rejected like an empty
        ' choice.
        If filas.Count = 0 Or action = "-------" Or action = "" Then
            MsgBox("Seleccione una accion valida y al menos un pedido", vbInformation, "Aviso")
            Exit Sub
        End If
        ' Any answer other than Yes stops the run before the log is cleared or anything is
        ' changed.
        If RadMessageBox.Show("¿Esta a punto de hacer un cambio masivo en MERCHANT, desea continuar?", "Aviso", MessageBoxButtons.YesNo, RadMessageIcon.Question) <> DialogResult.Yes Then
            Exit Sub
        End If

        ' The log is cleared once per run, so it lists only this run's results, which _log adds
        ' row by row.
        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Clear()
        ' The status actions set ids 1, 2, 11 and 12, Cancelar sets 3, and the sends through
        ' _enviaAlmacen with asignar set 6.
        Select Case action
            Case "Pendiente"
                _cambiaEstatus(filas, 1, "Pendiente")
            Case "Surtido"
                _cambiaEstatus(filas, 2, "Surtido")
            Case "Enviado"
                _cambiaEstatus(filas, 11, "Enviado")
            Case "Entregado"
                _cambiaEstatus(filas, 12, "Entregado")
            Case "Cancelar"
                ' A reason already held in cancel_reason with more than 3 characters is used
                ' without asking; otherwise InputBox asks once, and a reason of 3 characters or
                ' fewer (e.g. "no", or "" when the box is cancelled) stops the run.
                If Len(cancel_reason) <= 3 Then cancel_reason = InputBox("Motivo de la cancelacion:", "Cancelar")
                If Len(cancel_reason) <= 3 Then
                    MsgBox("Escriba el motivo de la cancelacion", vbCritical, "Error")
                    Exit Sub
                End If
                ' The reason is kept in the comments of each cancelled order.
                For Each row In filas
                    ' MySQL CONCAT_WS skips NULL arguments, so an order with null comments gets
                    ' just the reason, while existing comments keep their text followed by a space
                    ' and the reason.
                    Dim cmd As New MySqlCommand("UPDATE sale_order_header SET comments = CONCAT_WS(' ', comments, @cancel_reason) WHERE sale_order_id = @sale_order_id")
                    cmd.Parameters.AddWithValue("@cancel_reason", "Cancelado: " & cancel_reason)
                    cmd.Parameters.AddWithValue("@sale_order_id", row.Cells("sale_order_id").Value)
                    _InsertUpdateData(cmd)
                Next
                ' The status changes only after every order's comments have been updated, and the
                ' log message carries the same reason.
                _cambiaEstatus(filas, 3, "Cancelado: " & cancel_reason)
                ' Resetting the reason means the next cancellation asks for a new one instead of
                ' reusing this one.
                cancel_reason = Nothing
            Case "Dropshipping"
                ' DropshippingWarehouseList writes the chosen location into warehouse_id.
                warehouse_id = 0
                DropshippingWarehouseList.ShowDialog()
                If warehouse_id = 0 Then Exit Sub
                dropshipping_warehouse_id = warehouse_id
                For Each row In filas
                    ' With asignar True, an accepted order is stored with this location and set to
                    ' status 6 inside _enviaAlmacen.
                    _enviaAlmacen(row, dropshipping_warehouse_id, True)
                Next
            Case "ReenvioDrop"
                ' The location Dropshipping stored on the order (the grid's location_id is where
                ' its stock was taken from).
                For Each row In filas
                    Dim cmd As New MySqlCommand("SELECT warehouse_id FROM sale_order_header WHERE sale_order_id = @sale_order_id")
                    cmd.Parameters.AddWithValue("@sale_order_id", row.Cells("sale_order_id").Value)
                    ' A zero result from Val means the order has no stored location; that row is
                    ' logged as an error and the loop goes on with the rest.
                    Dim location = _execScalar(cmd)
                    If Val(location) = 0 Then
                        _log(row.Cells("sale_order_id").Value, "ERROR", "El pedido no tiene almacen de dropshipping")
                    Else
                        ' With asignar False the order is only sent again; its location and status
                        ' are left as they are.
                        _enviaAlmacen(row, CInt(location), False)
                    End If
                Next
            Case "Asignar ==> ALMEX", "Asignar ==> VALLEJO", "Asignar ==> SEVILLA"
                ' The warehouse name is the text after "==>": in "Asignar ==> VALLEJO", InStr
                ' gives 9, Mid starts at 12 and returns " VALLEJO", and Trim leaves "VALLEJO".
                Dim almacen As String = Trim(Mid(action, InStr(action, "==>") + 3))
                ' The lowest location_id of type 1 or 3 whose warehouse name or reference equals
                ' the chosen name is used.
                Dim cmd As New MySqlCommand("SELECT location_id FROM mu_v_locationinfo WHERE location_type_id IN (1,3) AND (warehouse_name = @almacen OR reference = @almacen) ORDER BY location_id LIMIT 1")
                cmd.Parameters.AddWithValue("@almacen", almacen)
                Dim location = _execScalar(cmd)
                ' When no location matches, the whole run stops before any order is sent.
                If Val(location) = 0 Then
                    MsgBox("No existe una ubicacion del almacen " & almacen, vbCritical, "Error")
                    Exit Sub
                End If
                asignar_warehouse_id = CInt(location)
                For Each row In filas
                    _enviaAlmacen(row, asignar_warehouse_id, True)
                Next
            Case "CrearOC"
                ' Here the map of purchase orders is not needed; only the orders, their rows and
                ' the links are created.
                _crearOC(filas)
            Case "DropBrilanex-CrearOC"
                Dim ocs = _crearOC(filas)
                For Each row In filas
                    ' ocs is keyed by sale_order_detail_id, so each row is sent with the purchase
                    ' order of its own supplier group.
                    _enviaBrilanex(row, ocs(CInt(row.Cells("sale_order_detail_id").Value)))
                Next
            Case "DropBrilanex-Reenvio"
                For Each row In filas
                    ' The line's flag value is used as its purchase order; 0 is logged as an error
                    ' and the loop continues.
                    Dim cmd As New MySqlCommand("SELECT flag FROM sale_order_detail WHERE sale_order_detail_id = @sale_order_detail_id")
                    cmd.Parameters.AddWithValue("@sale_order_detail_id", row.Cells("sale_order_detail_id").Value)
                    Dim oc = _execScalar(cmd)
                    If Val(oc) = 0 Then
                        _log(row.Cells("sale_order_id").Value, "ERROR", "El pedido no tiene OC")
                    Else
                        _enviaBrilanex(row, oc)
                    End If
                Next
            Case "Garantia"
                ' WarehouseWarrantyTypeList writes the type, comments and tracking number here.
                warranty_type_id = 0
                WarehouseWarrantyTypeList.ShowDialog()
                If warranty_type_id = 0 Then Exit Sub
                For Each row In filas
                    ' One warranty row is inserted per ticked line, dated by the database with
                    ' NOW().
                    Dim cmd As New MySqlCommand("INSERT INTO sale_order_warranty (sale_order_id, warranty_type_id, tracking_number, comments, date_created) VALUES (@sale_order_id, @warranty_type_id, @tracking_number, @comments, NOW())")
                    cmd.Parameters.AddWithValue("@sale_order_id", row.Cells("sale_order_id").Value)
                    cmd.Parameters.AddWithValue("@warranty_type_id", warranty_type_id)
                    cmd.Parameters.AddWithValue("@tracking_number", warranty_tracking_number)
                    cmd.Parameters.AddWithValue("@comments", warranty_comments)
                    _InsertUpdateData(cmd)
                    _log(row.Cells("sale_order_id").Value, "OK", "Garantia registrada")
                Next
            Case "DescargarGuia"
                ' False comes only from a failed multi-label merge; the run then stops without the
                ' final message, without showing the log and without a new search.
                If Not _descargarGuia(filas) Then Exit Sub
            Case "ActualizaEstatusMkp"
                For Each row In filas
                    ' Each row is updated on its own; a channel without an online status logs an
                    ' error for that row and the loop continues.
                    _actualizaEstatusMkp(row)
                Next
            Case Else
                ' An unknown action stops after the log was cleared, and the log is not shown.
                MsgBox("La accion " & action & " no esta disponible en Salidas", vbInformation, "Aviso")
                Exit Sub
        End Select

        ' These last three steps run only when the chosen case finished without Exit Sub.
        RadMessageBox.Show("El proceso termino correctamente.", "Aviso", MessageBoxButtons.OK, RadMessageIcon.Info)
        WarehouseDeliveryOrderListLog.Show()
        ' The search runs again so the grid shows the statuses as they are after the run.
        Call _SearchWarehouseDeliveryOrderList()
    End Sub

    Private Shared Sub _log(sale_order_id As Object, estatus As String, mensaje As String)
        ' Each call appends one row with the order id as text, the status word and the message;
        ' rows build up until the next run clears the grid.
        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(New String() {CStr(sale_order_id), estatus, mensaje})
    End Sub

    Private Sub _cambiaEstatus(filas As List(Of DataGridViewRow), sale_order_status_id As Integer, mensaje As String)
        For Each row In filas
            ' The status is set per sale line, with both the order id and the detail id of the row
            ' passed.
            ModelSales._updSaleOrderStatus(row.Cells("sale_order_id").Value, row.Cells("sale_order_detail_id").Value, sale_order_status_id)
            _log(row.Cells("sale_order_id").Value, "OK", mensaje)
        Next
    End Sub

    ''' <summary>
    ''' Sends the order to the 3PL that runs the location (by its warehouse's reference or name:
    ''' ALMEX, BRILANEX, CARGOWISE, CTI, NAVIPLASTIC; any other is an own warehouse and gets no
    ''' request). When accepted and asignar is set, the order is served from that location and
    ''' becomes Asignado (6). The senders log their own errors.
    ''' </summary>
    Private Sub _enviaAlmacen(row As DataGridViewRow, location_id As Integer, asignar As Boolean)
        Dim id = row.Cells("sale_order_id").Value
        ' The location becomes "reference/warehouse_name" in upper case, e.g. a null reference and
        ' the name "Norte" give "/NORTE"; the branches below match by substring, so either part
        ' can choose the 3PL.
        Dim cmd As New MySqlCommand("SELECT CONCAT(IFNULL(reference,''),'/',IFNULL(warehouse_name,'')) FROM mu_v_locationinfo WHERE location_id = @location_id")
        cmd.Parameters.AddWithValue("@location_id", location_id)
        Dim almacen As String = UCase(_texto(_execScalar(cmd), ""))
        Dim quantity As Integer = CInt(row.Cells("quantity").Value)
        Dim seller_sku As String = _texto(row.Cells("seller_sku").Value, "")
        Dim product_id = row.Cells("product_id").Value
        Dim tracking_number As String = _texto(row.Cells("tracking_number").Value, "0")
        Dim carrier_name As String = _texto(row.Cells("carrier_name").Value, "")
        Dim is_kit As Integer = CInt(_texto(row.Cells("is_kit").Value, "0"))
        Dim KitItems As DataSet = Nothing
        ' Kit components are loaded only for kits; for other products KitItems stays Nothing and
        ' is passed that way.
        If is_kit = 1 Then KitItems = ModelWarehouse._getKitItems(product_id)
        Dim base64 As String = "0"
        ' The label is read only when the location resolved to some text; otherwise base64 stays
        ' "0".
        If almacen <> "" Then base64 = ModelWarehouse._getTrackingNumberBase64(id, 1, False)

        ' enviado starts True, so a location that matches no branch counts as sent, and with
        ' asignar it is still assigned and set to 6.
        Dim enviado As Boolean = True
        ' The branches are tested in order and the first substring found wins, so a text
        ' containing both CARGOWISE and CTI goes to _sendCtiCargowise.
        If InStr(almacen, "ALMEX") > 0 Then
            ' This sender receives the kit flag as a Boolean (is_kit = 1), while the two CTI
            ' senders receive the Integer.
            enviado = _sendAlmex(id, seller_sku, quantity, tracking_number, base64, carrier_name, is_kit = 1, KitItems, "0")
        ElseIf InStr(almacen, "BRILANEX") > 0 Then
            ' The codebar cell is used as the item code when it has a value, otherwise seller_sku;
            ' the order id is passed twice.
            enviado = _sendBrilanex1(id, quantity, _texto(row.Cells("codebar").Value, seller_sku), base64, id, seller_sku, tracking_number)
        ElseIf InStr(almacen, "CARGOWISE") > 0 Then
            enviado = _sendCtiCargowise(id, seller_sku, quantity, tracking_number, base64, carrier_name, is_kit, KitItems, "0", product_id)
        ElseIf InStr(almacen, "CTI") > 0 Then
            enviado = _sendCti(id, seller_sku, quantity, tracking_number, base64, carrier_name, is_kit, KitItems, "0", product_id)
        ElseIf InStr(almacen, "NAVIPLASTIC") > 0 Then
            Dim partidas As New JArray
            If is_kit = 1 Then
                For Each kit As DataRow In KitItems.Tables(0).Rows
                    ' Each component's amount is its P_quantity times the ordered quantity, e.g.
                    ' P_quantity 2 with quantity 3 gives cantidad 6.
                    partidas.Add(New JObject(New JProperty("sku", kit("seller_sku")), New JProperty("cantidad", kit("P_quantity") * quantity)))
                Next
            Else
                partidas.Add(New JObject(New JProperty("sku", seller_sku), New JProperty("cantidad", quantity)))
            End If
            ' The body is
            ' {"pedido":"<id>","guia":...,"paqueteria":...,"etiqueta":<base64>,"partidas":[{"sku":...,"cantidad":...}]},
            ' written without indentation by Formatting.None.
            Dim pedido As New JObject(New JProperty("pedido", CStr(id)), New JProperty("guia", tracking_number), New JProperty("paqueteria", carrier_name),
                                      New JProperty("etiqueta", base64), New JProperty("partidas", partidas))
            enviado = _sendNaviplastic(pedido.ToString(Newtonsoft.Json.Formatting.None), id)
            If Not enviado Then _log(id, "ERROR", "Naviplastic no acepto el pedido")
        End If

        If enviado Then
            If asignar Then
                ' The location is stored before the status becomes 6; both steps happen only for
                ' Dropshipping and Asignar, never for a resend.
                ModelSales._updSaleOrderDropshipping(id, location_id)
                ModelSales._updSaleOrderStatus(id, row.Cells("sale_order_detail_id").Value, 6)
            End If
            ' The OK line shows the resolved location text, which is empty for a location without
            ' reference and name.
            _log(id, "OK", "Enviado a " & almacen)
        End If
    End Sub

    ''' <summary>Sends the order to Brilanex under its purchase order (doctoReferencia).</summary>
    Private Sub _enviaBrilanex(row As DataGridViewRow, purchase_order_id As Object)
        Dim id = row.Cells("sale_order_id").Value
        Dim seller_sku As String = _texto(row.Cells("seller_sku").Value, "")
        ' The label is always read here, and the purchase order goes in the first argument where
        ' _enviaAlmacen passes the order id.
        Dim base64 As String = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
        ' Only a successful send is logged at this point.
        If _sendBrilanex1(purchase_order_id, row.Cells("quantity").Value, _texto(row.Cells("codebar").Value, seller_sku), base64, id, seller_sku, _texto(row.Cells("tracking_number").Value, "0")) Then
            _log(id, "OK", "Enviado a Brilanex con OC " & purchase_order_id)
        End If
    End Sub

    ''' <summary>
    ''' One purchase order per supplier of the ticked lines (cost of each line times its
    ''' quantity); each sale line is linked to its order. Returns the order of each sale line.
    ''' </summary>
    Private Function _crearOC(filas As List(Of DataGridViewRow)) As Dictionary(Of Integer, Integer)
        Dim ocs As New Dictionary(Of Integer, Integer)
        ' Rows are grouped by supplier, with a null supplier counted as 0; e.g. supplier 5 with
        ' lines cost 100 × 2 and 50 × 1 gets one order of 250, and supplier 7 gets its own.
        For Each grupo In filas.GroupBy(Function(r) CInt(_texto(r.Cells("supplier_id").Value, "0")))
            Dim total_inc As Decimal = 0, total_exc As Decimal = 0
            Dim pedidos As New List(Of String)
            For Each row In grupo
                total_inc += CDec(_texto(row.Cells("cost_tax_inc").Value, "0")) * CInt(row.Cells("quantity").Value)
                total_exc += CDec(_texto(row.Cells("cost_tax_exc").Value, "0")) * CInt(row.Cells("quantity").Value)
                pedidos.Add(CStr(row.Cells("sale_order_id").Value))
            Next
            ' The header is created first because every row and link below needs its id; apart
            ' from the totals, the supplier and the list of order ids, the other arguments are
            ' fixed.
            Dim purchase_order_id As Integer = ModelPurchase._addPurchaseOderHeader(1, total_inc, total_exc, grupo.Key, "Salidas", "Pedidos: " & String.Join(",", pedidos), "", "", 1, "", DBNull.Value, "")
            For Each row In grupo
                ModelPurchase._addPurchaseOrderRow(row.Cells("quantity").Value, _texto(row.Cells("cost_tax_inc").Value, "0"), _texto(row.Cells("cost_tax_exc").Value, "0"), 1, purchase_order_id,
                                                   row.Cells("product_id").Value, 0, _texto(row.Cells("reference_order_number").Value, ""), _texto(row.Cells("combination").Value, ""), 0, 1)
                ' Each sale line is linked to the new purchase order right after its row is added.
                ModelPurchase._updSaleRowtoPurchase(purchase_order_id, row.Cells("sale_order_detail_id").Value, False)
                ' The indexer adds or replaces the entry, so a detail id that appears twice ends
                ' up with the last order written.
                ocs(CInt(row.Cells("sale_order_detail_id").Value)) = purchase_order_id
                _log(row.Cells("sale_order_id").Value, "OK", "OC " & purchase_order_id & " creada")
            Next
        Next
        Return ocs
    End Function

    ''' <summary>
    ''' The labels of the ticked orders into C:\MerchantExportCBT\guias, as Salidas por Almacen
    ''' downloads them (without its pause per order, and the log lists the files instead of opening
    ''' the folder); False when a multi-label could not be merged (the run stops there).
    ''' </summary>
    Private Function _descargarGuia(filas As List(Of DataGridViewRow)) As Boolean
        Dim carpeta As String = "C:\MerchantExportCBT\guias"
        ' Labels are written under the export folder, which is created on first use.
        If Not Directory.Exists(carpeta) Then Directory.CreateDirectory(carpeta)
        For Each row In filas
            Dim id As Integer = CInt(row.Cells("sale_order_id").Value)
            Dim id_det As Integer = CInt(row.Cells("sale_order_detail_id").Value)
            Dim product_id As Integer = CInt(row.Cells("product_id").Value)
            Dim quantity As Integer = CInt(row.Cells("quantity").Value)
            Dim seller_sku As String = _texto(row.Cells("seller_sku").Value, "")
            Dim shippingNumber As String = _texto(row.Cells("shipping_id_number").Value, "0")
            Dim reference_order_number As String = _texto(row.Cells("reference_order_number").Value, "")
            Dim shipping_recipient As String = _texto(row.Cells("shipping_recipient").Value, "SinNombre")
            Dim carrier As String = _texto(row.Cells("carrier_name").Value, "")
            Dim customer_id As Integer = CInt(row.Cells("customer_id").Value)
            Dim resultado As String = "0"
            ' For customers 23, 81 and 80/103 the channel's own download handles the label, and
            ' the row skips the rest of the loop with nothing logged here.
            Select Case customer_id
                Case 23 'LINIO
                    ModelWarehouse._download_LNLabel(id, id_det, shipping_recipient, shippingNumber, reference_order_number)
                    Continue For
                Case 81 'walmart
                    ModelWarehouse._downloadB64_WMLabel_BETA(id, reference_order_number, product_id, seller_sku, quantity)
                    Continue For
                Case 80, 103 'claro
                    ModelWarehouse._downloadB64_CSLabel(id, reference_order_number, product_id, seller_sku, quantity, carrier, customer_id)
                    Continue For
            End Select
            ' A result above 1 means several labels, which are merged into one; a failed merge
            ' returns False at once, and files already written by earlier rows stay.
            Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
            If isMultiguia > 1 Then
                resultado = ModelWarehouse._mergeTrackingLabelBase4(id, isMultiguia, 1, carrier)
                If resultado = "0" Then
                    MsgBox("No se pudo unir la multiguia, revise que todas las guias esten correctas, el proceso termina aqui", vbInformation, "Error")
                    Return False
                End If
            ElseIf customer_id = 27 Or customer_id = 86 Or customer_id = 87 Then
                'traer guia de MERCADOLIBRE
                If Not ModelWarehouse._download_MLLabel(id, id_det, shippingNumber, shipping_recipient, customer_id) Then
                    resultado = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
                    resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, carrier, customer_id, reference_order_number)
                End If
                Continue For
            Else
                resultado = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
            End If
            ' A missing label ("0" or Nothing) is logged as an error and the loop moves on to the
            ' next row.
            If resultado = "0" Or IsNothing(resultado) Then
                _log(id, "ERROR", "El pedido no tiene guia o ya fue archivada")
            Else
                ' The file is named by order id, so File.WriteAllBytes replaces an older file of
                ' the same order, and two lines of one order write to the same file.
                File.WriteAllBytes(carpeta & "\" & id & ".pdf", Convert.FromBase64String(resultado))
                _log(id, "OK", "Guia descargada en " & carpeta & "\" & id & ".pdf")
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Reads the order again from its marketplace and stores its status, as the sales log's
    ''' ActualizarInfoML does.
    ''' </summary>
    Private Sub _actualizaEstatusMkp(row As DataGridViewRow)
        Dim SaleOrderId = row.Cells("sale_order_id").Value
        Dim ReferenceId As String = _texto(row.Cells("reference_order_number").Value, "")
        Dim TrackingNumber As String = _texto(row.Cells("tracking_number").Value, "0")
        Dim Carrier As String = _texto(row.Cells("carrier_name").Value, "")
        ' The customer id selects the marketplace model; customers 27, 86 and 87 share the first
        ' branch.
        Select Case CInt(row.Cells("customer_id").Value)
            Case 27, 86, 87 'Mercadolibre
                Dim mlML As New MerchantBLLWPF.Modelos.mdlMercadoLibre
                mlML.Login()
                Dim MLOrderdata As MerchantBLLWPF.Modelos.clsPedidoMercadoLibre = mlML.GetOrder(ReferenceId)
                ' When GetOrder returns Nothing, the order is read with GetOrder2 and updated
                ' through ActualizaEstatus2; both paths read the shipment by the order's shipping
                ' id converted to Long.
                If MLOrderdata Is Nothing Then
                    Dim MLOrderdataV2 As MerchantBLLWPF.Modelos.clsPedidoMercadoLibre2 = mlML.GetOrder2(ReferenceId)
                    mlML.ActualizaEstatus2(MLOrderdataV2, mlML.GetShipmentInfo(CLng(MLOrderdataV2.shipping.id)))
                Else
                    mlML.ActualizaEstatus(MLOrderdata, mlML.GetShipmentInfo(CLng(MLOrderdata.shipping.id)))
                End If
            Case 23 'Linio
                Dim ml As New MerchantBLLWPF.Modelos.mdlLinio
                ml.ActualizaEstatus(ml.GetOrder(ReferenceId), ReferenceId)
            Case 80 'Claro
                Dim ml As New MerchantBLLWPF.Modelos.mdlClaro
                ml.ActualizaEstatus(ml.GetOrder(ReferenceId), ReferenceId)
            Case 81 'Walmart
                Dim ml As New MerchantBLLWPF.Modelos.mdlWalmart
                ml.Login()
                ml.ActualizaEstatus(ml.GetOrder(ReferenceId), ReferenceId)
            Case 96 'Elektra
                Dim ml As New MerchantBLLWPF.Modelos.mdlElektra
                ml.Login()
                ml.ActualizaEstatus(ml.GetOrder(ReferenceId))
            Case 100 'Liverpool
                ' Customers 100 and 102 both use mdlLiverpool but call different pairs of methods:
                ' the tracking number is confirmed first, then the shipment.
                Dim ml As New MerchantBLLWPF.Modelos.mdlLiverpool
                ml.ConfirmShippingTrackingNumberLP(ReferenceId, TrackingNumber, Carrier, SaleOrderId)
                ml.ConfirmShippingLP(ReferenceId, SaleOrderId)
            Case 102 'Coppel
                Dim ml As New MerchantBLLWPF.Modelos.mdlLiverpool
                ml.ConfirmShippingTrackingNumberCoppel(ReferenceId, TrackingNumber, SaleOrderId)
                ml.ConfirmShippingCoppel(ReferenceId, SaleOrderId)
            ' A channel outside the list logs an error and leaves before the OK line below.
            Case Else
                _log(SaleOrderId, "ERROR", "El canal del pedido no tiene estatus en linea")
                Exit Sub
        End Select
        ' The OK line is written after any listed channel whose calls finished without an
        ' exception.
        _log(SaleOrderId, "OK", "Estatus actualizado")
    End Sub

End Class
