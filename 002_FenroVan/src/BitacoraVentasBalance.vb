' Drives a sales log form that lists sale order lines with their statement balance figures. It
' lets the user tick rows, export them, open one line in a detail form, or push a bulk status
' refresh to the sales channels. The Load handler fills the filter lists and date pickers. Button3
' calls _SearchWarehouseDeliveryOrderList, which reads those controls, appends one SQL clause per
' active filter, rebuilds DataGridView1's columns, binds the result and then calls _getTotals.
' Export, double-click, formatting and bulk update read the grid by the column names that search
' sets. The chk column it inserts at index 0 carries the row selection that export and bulk update
' act on.
Imports MerchantBLLWPF.Modelos

Public Class BitacoraVentasBalance

    Private Sub BitacoraVentasBalance_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Command As New MySqlConnector.MySqlCommand

        ' ORDER BY 2 sorts on the name column, so the placeholder's place depends on how its
        ' leading dashes sort against the real names; SelectedIndex 0 then picks whichever row
        ' comes first.
        Command.CommandText = "SELECT 0 as 'supplier_id', " & _
                                      "'--Elija una opcion--' as 'supplier_name' " & _
                              "UNION " & _
                              "SELECT " & _
                                      "supplier_id, " & _
                                      "supplier_name " & _
                              "FROM supplier " & _
                              "WHERE active = 1 " & _
                              "ORDER BY 2"
        ' The DataSet name passed as the second argument differs per list here, but each list
        ' keeps its own DataSet, so sharing a name later does not mix their rows.
        Dim DSsup_list As DataSet = _GetDataSet(Command, "ds_supplier_list")
        With SupplierIdLB
            .DataSource = DSsup_list.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With

        'Listado de clientes
        Command = New MySqlConnector.MySqlCommand
        ' Customers come from the sale order view, not a customer table. Only customers with type
        ' 1 orders added in the last month appear, and GROUP BY collapses them to one row each.
        ' Unlike the other lists, no SelectedIndex is set for this one.
        Command.CommandText = "SELECT 0 AS 'customer_id', " & _
                                      "'--Todos--' AS 'customer_name' " & _
                                   "UNION " & _
                              "SELECT customer_id,customer_name FROM v_getSaleOrderHeaderList " & _
                                           "WHERE 1=1 " & _
                                              "AND (sale_order_type_id = 1) " & _
                                              "AND (date_add>=CURDATE() + INTERVAL '-1' MONTH) " & _
                                            "GROUP BY customer_id, customer_name ORDER BY 2;"
        ' From here on the same command object is reused with only its text replaced; no
        ' parameters are ever added to it in this handler.
        Dim DS_customer_list As DataSet = _GetDataSet(Command, "ds_channel_list")
        With CustomerIdLB
            .DataSource = DS_customer_list.Tables(0)
            .DisplayMember = "customer_name"
            .ValueMember = "customer_id"
        End With

        'Listado de estatus de orden
        Command.CommandText = "SELECT 0 AS 'sale_order_status_id', " & _
                                      "'--Todos--' AS 'status_name' " & _
                              "UNION " & _
                              "SELECT sale_order_status_id,status_name FROM sale_order_status ORDER BY 2;"
        ' The ids later sent to the search come from the ValueMember sale_order_status_id, not
        ' from the displayed names.
        Dim DS_status_list As DataSet = _GetDataSet(Command, "ds_status_list")
        With StatusIdLB
            .DataSource = DS_status_list.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "sale_order_status_id"
            .SelectedIndex = 0
        End With

        'Listado de estatus en el canal de venta
        Command.CommandText = "SELECT '--Todos--' AS 'status_name' " & _
                              "UNION " & _
                              "SELECT status_name FROM sale_mkp_status ORDER BY 1;"
        ' This list has no id column: the status name is both display and value. The search
        ' therefore recognises the placeholder by its text rather than by a 0.
        Dim DS_ChannelStatus_list As DataSet = _GetDataSet(Command, "ds_status_list")
        With ChannelStatusLB
            .DataSource = DS_ChannelStatus_list.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "status_name"
            .SelectedIndex = 0
        End With

        'ordertype_list
        Command.CommandText = "SELECT 0 AS 'sale_order_type_id', " & _
                                      "'--Todos--' AS 'order_sale_name' " & _
                              "UNION " & _
                              "SELECT sale_order_type_id,order_sale_name FROM sale_order_type ORDER BY 2;"
        ' OrderTypeCB is a single-choice box; the search converts its SelectedValue to Integer and
        ' treats 0 as any order type.
        Dim DS_ordertype_list As DataSet = _GetDataSet(Command, "ds_sale_order_type_list")
        With OrderTypeCB
            .DataSource = DS_ordertype_list.Tables(0)
            .DisplayMember = "order_sale_name"
            .ValueMember = "sale_order_type_id"
            .SelectedIndex = 0
        End With

        ' The actions offered for the bulk update are the active merchant_action rows tied to this
        ' form by action_form, in action_order. Button2_Click only acts when the selected value is
        ' 'ActualizarInfoML'.
        Command.CommandText = "select action_name from merchant_action where action_active = 1 and action_form = 'BitacoraVentasBalance' order by action_order;"
        Dim DS_form_action_list As DataSet = _GetDataSet(Command, "ds_form_action_list")
        With ActionMerchantCB
            .DataSource = DS_form_action_list.Tables(0)
            .DisplayMember = "action_name"
            .ValueMember = "action_name"
            ' Guarded because setting SelectedIndex to 0 on an empty list throws
            ' ArgumentOutOfRangeException.
            If DS_form_action_list.Tables(0).Rows.Count > 0 Then .SelectedIndex = 0
        End With

        'Establece las fechas iniciales
        Me.DateTimePicker1.Value = DateTime.Now.AddDays(0)
        ' The end is set a day ahead so the start and end texts differ and the range branch
        ' covers all of today. Setting both pickers to the same day takes the LIKE branch instead.
        Me.DateTimePicker2.Value = DateTime.Now.AddDays(1)

    End Sub

    ''' <summary>
    ''' Search button. It only calls the search method, which is Public, so the same search can also
    ''' be started from outside this form.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        _SearchWarehouseDeliveryOrderList()
    End Sub

    ''' <summary>
    ''' Reads every filter control, then appends one AND clause per active filter to a base query.
    ''' It runs the query through _GetDataSet, rebuilds DataGridView1's columns from scratch, binds
    ''' the first table and updates the total. Only the free-text search terms go in as command
    ''' parameters; the selected ids, statuses and dates are placed into the SQL text. The method
    ''' returns early with a message when the date range is reversed or when no rows come back.
    ''' </summary>
    Public Sub _SearchWarehouseDeliveryOrderList()
        Dim Command As MySqlConnector.MySqlCommand
        ' The pickers' Text is parsed back to a DateTime with the current culture and reformatted
        ' as yyyy-MM-dd. Year, month and day each have a fixed width and run from the largest unit
        ' to the smallest, so comparing the strings as text orders them the same way as the dates.
        Dim dateval As DateTime = Convert.ToDateTime(Me.DateTimePicker1.Text)
        Dim StartDateValue As String = String.Format("{0:yyyy-MM-dd}", dateval)
        dateval = Convert.ToDateTime(Me.DateTimePicker2.Text)
        Dim EndDateValue As String = String.Format("{0:yyyy-MM-dd}", dateval)
        Dim ChannelId As String
        ' Joins the customer_id of each selected DataRowView with a trailing comma: ids 5 and 9
        ' give '5,9,', and the next line trims that to '5,9'. With nothing selected the string
        ' stays empty and the customer filter is skipped.
        ChannelId = Me.CustomerIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("customer_id") & ","))
        ' If only the placeholder is selected the result is '0', which the filter check treats as
        ' no filter. The placeholder together with real ids, such as '0,5', still filters, on ids
        ' 0 and 5.
        If ChannelId.Length > 0 Then ChannelId = ChannelId.Substring(0, ChannelId.Length - 1)
        Dim SupplierId As String
        ' Suppliers and order statuses below use the same join-and-trim pattern, and their empty
        ' or '0' results are handled the same way.
        SupplierId = Me.SupplierIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("supplier_id") & ","))
        If SupplierId.Length > 0 Then SupplierId = SupplierId.Substring(0, SupplierId.Length - 1)
        Dim StatusId As String
        StatusId = Me.StatusIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("sale_order_status_id") & ","))
        If StatusId.Length > 0 Then StatusId = StatusId.Substring(0, StatusId.Length - 1)
        Dim ChannelStatus As String
        ChannelStatus = Me.ChannelStatusLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("status_name") & "','"))
        ' Length > 1 suffices here: an empty selection leaves an empty string, and any selection
        ' adds at least three characters.
        If ChannelStatus.Length > 1 Then ChannelStatus = ChannelStatus.Substring(0, ChannelStatus.Length - 2)
        Dim OrderTyp As Integer
        OrderTyp = CInt(Me.OrderTypeCB.SelectedValue.ToString)
        Dim ChannelOrderNumber As String
        ChannelOrderNumber = Me.SearchTxt.Text
        Command = New MySqlConnector.MySqlCommand

        ' The columns are cleared and the data source is dropped before the query, so the rebuild
        ' below starts from an empty grid. If the search stops early, the grid stays empty.
        ' Without the clear, the chk column inserted on each search would be added again beside
        ' the previous one.
        Me.DataGridView1.Columns.Clear()
        Me.DataGridView1.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."
        ' The base query takes rows of mu_v_bitacoraventas_light left-joined to
        ' sale_order_statement, so lines with no statement still appear with null balance figures.
        ' For rows with a non-empty mediation_status, two subqueries take the newest return record
        ' by date_created. All comments for the order are joined newest first with ' | '.
        ' comission is aliased comission_1 for the grid binding. The trailing WHERE 1=1 lets every
        ' filter below be appended as ' AND ...'.
        Command.CommandText = "SELECT a.*,b.balance,b.charges,b.comission as comission_1,b.shipping_charge,b.others,      
                            CASE WHEN (a.mediation_status<>'') THEN	
	                            (SELECT r.return_status_name FROM mu_v_returninfo AS r WHERE r.sale_order_id = a.sale_order_id ORDER BY r.date_created DESC LIMIT 1)
                            ELSE
	                            'NA'
                            END AS 'return_status_name',
                            CASE WHEN (a.mediation_status<>'') THEN	
	                            (SELECT r.id_return FROM mu_v_returninfo AS r WHERE r.sale_order_id = a.sale_order_id ORDER BY r.date_created DESC LIMIT 1)
                            ELSE
	                            '0'
                            END AS 'id_return',
                            (SELECT GROUP_CONCAT(c.comments ORDER BY c.date_created DESC SEPARATOR ' | ') FROM sale_order_comments AS c WHERE c.sale_order_id = a.sale_order_id) as last_comment
                            FROM mu_v_bitacoraventas_light AS a 
                            LEFT JOIN sale_order_statement AS b ON b.sale_order_id = a.sale_order_id  WHERE 1=1"
        ' The free-text search only applies when the box holds more than three characters. The
        ' text is split on commas and each piece becomes its own parameter: '123,456' yields
        ' @search0 and @search1. Those parameters fill three IN lists, against the order id, the
        ' purchase order id and the reference number.
        If Len(ChannelOrderNumber) > 3 Then
            'search values are sent as parameters
            Dim SearchValues As String() = ChannelOrderNumber.Split(","c)
            Dim SearchParams As New List(Of String)
            For i As Integer = 0 To SearchValues.Length - 1
                SearchParams.Add("@search" & CStr(i))
                Command.Parameters.AddWithValue("@search" & CStr(i), SearchValues(i))
            Next
            ' The same parameter list text is reused in all three IN lists, so each @searchN name
            ' appears three times in the final SQL.
            Dim ChannelOrderNumberWhere As String = String.Join(",", SearchParams)
            ' The whole unsplit text goes into @searchLike wrapped in %. For '123,456', the SKU,
            ' name and tracking number matches use '%123,456%', not the separate pieces.
            Command.Parameters.AddWithValue("@searchLike", "%" + ChannelOrderNumber + "%")
            Command.CommandText = Command.CommandText + " AND (a.sale_order_id in (" + ChannelOrderNumberWhere + ") OR a.purchase_order_id in (" + ChannelOrderNumberWhere + ") OR a.reference_order_number in (" + ChannelOrderNumberWhere + ") OR a.seller_sku like @searchLike OR a.product_name like @searchLike OR a.tracking_number like @searchLike)"
        End If

        ' With the box checked, the chosen range is validated. With it unchecked, both values
        ' become '0', which sends the date clause below to its default of the last two months.
        ' That default also limits free-text searches, so an older order is found only when the
        ' date filter is set.
        If Me.chb_FilterByDate.Checked = True Then
            'Begin date
            If StartDateValue > EndDateValue Then
                ' A reversed range resets both pickers to today and stops before any query runs.
                ' With both pickers on the same day, the next search takes the equal-dates branch.
                Me.DateTimePicker1.Value = Today
                Me.DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.")
                Return
            End If
        Else
            StartDateValue = "0"
            EndDateValue = "0"
        End If

        ' Len > 0 skips the clause when nothing is selected, and <> '0' skips it when only the
        ' placeholder is selected.
        If Len(ChannelId) > 0 And ChannelId <> "0" Then
            'customer filter
            Command.CommandText = Command.CommandText + " AND (a.customer_id in (" + ChannelId + "))"
        End If
        If Len(SupplierId) > 0 And SupplierId <> "0" Then
            'supplier filter
            Command.CommandText = Command.CommandText + " AND (a.supplier_id in (" + SupplierId + "))"
        End If
        If Len(StatusId) > 0 And StatusId <> "0" Then
            'status filter
            Command.CommandText = Command.CommandText + " AND (a.sale_order_status_id in (" + StatusId + "))"
        End If
        ' OrderTyp is an Integer, so the placeholder's 0 means no order type clause at all.
        If OrderTyp <> 0 Then
            'ordertype filter
            Command.CommandText = Command.CommandText + " AND (a.sale_order_type_id = " + CStr(OrderTyp) + ")"
        End If
        If Len(ChannelStatus) > 0 And ChannelStatus <> "0" Then
            'ChannelStatus filter
            If ChannelStatus <> "--Todos--'" Then
                ' The added opening quote and the two closing parentheses complete the quoted list
                ' and the AND group: ('A','B')).
                Command.CommandText = Command.CommandText + " AND (a.ml_shipping_status in ('" + ChannelStatus + "))"
            End If
        End If

        'begin and end date
        If StartDateValue <> "0" And EndDateValue <> "0" Then
            ' Equal dates switch to a text match, date_add like '%yyyy-MM-dd%', which catches
            ' every time of that day. With different dates the range runs to the end of the end
            ' day, so every time on the end day is included.
            If StartDateValue = EndDateValue Then
                Command.CommandText = Command.CommandText + " AND (a.date_add like '%" + StartDateValue + "%')"
            Else
                Command.CommandText = Command.CommandText + " AND (a.date_add >= '" + StartDateValue + "' AND a.date_add < DATE_ADD('" + EndDateValue + "', INTERVAL 1 DAY))"
            End If
        Else
            ' Reached when the date filter is off: rows added from two months before the server's
            ' CURDATE() onward.
            Command.CommandText = Command.CommandText + " AND (a.date_add >= (DATE_SUB(CURDATE(), INTERVAL 2 MONTH)))"
        End If


        ' Rows with product_id 30100 are left out of every search, whatever the other filters are.
        Command.CommandText = Command.CommandText + " AND (a.product_id <> 30100)"

        'option sort
        Command.CommandText = Command.CommandText + " ORDER BY 2"


        ' Only Tables(0) of the returned DataSet is used, both for the row count and for the
        ' binding.
        Dim Response_DS As DataSet = _GetDataSet(Command, "ds_orderlist") 'sends the query and returns a dataset
        Dim Records As Integer = Response_DS.Tables(0).Rows.Count

        ' With no rows, TXTTotalAmount keeps the previous total. It is only updated in the Else
        ' branch.
        If Records <= 0 Then
            ' The grid was already emptied before the query, so it shows nothing alongside this
            ' count.
            Me.GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Return
        Else
            Me.GroupBox2.Text = "Resultado: " + CStr(Records) + " registros"
            ' With AutoGenerateColumns off, only the columns configured here are shown. Query
            ' columns such as return_status_name and id_return stay in the bound table but get no
            ' grid column.
            Me.DataGridView1.AutoGenerateColumns = False
            ' Creates 40 plain text columns at indices 0 to 39. Inserting chk at 0 then shifts
            ' them to 1 to 40, which is why the setup below starts at index 1 and ends at 40.
            ' Adding a column means raising this count and configuring the new index.
            Me.DataGridView1.ColumnCount = 40
            'Checkbx column
            Dim chkColumn As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn()
            chkColumn.HeaderText = ""
            chkColumn.Width = 25
            chkColumn.Name = "chk"
            ' chk has no DataPropertyName, so its ticks live only in the grid and are lost on the
            ' next search. Export reads it as Cells(0) and bulk update as Cells("chk"), so it must
            ' stay first and keep this name.
            Me.DataGridView1.Columns.Insert(0, chkColumn)

            'Sin presentacion
            Me.DataGridView1.Columns(1).Name = "count_items"
            ' Each column's Name is what the other handlers look up with Cells(name).
            ' DataPropertyName ties the column to the query column of the same name; the two are
            ' kept identical for every column here.
            Me.DataGridView1.Columns(1).HeaderText = "#Items"
            Me.DataGridView1.Columns(1).DataPropertyName = "count_items"
            Me.DataGridView1.Columns(1).Width = 10
            Me.DataGridView1.Columns(1).ReadOnly = True
            Me.DataGridView1.Columns(1).Visible = True
            'Order_id
            Me.DataGridView1.Columns(2).Name = "sale_order_id"
            Me.DataGridView1.Columns(2).HeaderText = "#SO_iD"
            Me.DataGridView1.Columns(2).DataPropertyName = "sale_order_id"
            Me.DataGridView1.Columns(2).Width = 60
            Me.DataGridView1.Columns(2).ReadOnly = True
            'Status
            Me.DataGridView1.Columns(3).Name = "status_name"
            Me.DataGridView1.Columns(3).HeaderText = "EstatusMerchant"
            Me.DataGridView1.Columns(3).DataPropertyName = "status_name"
            Me.DataGridView1.Columns(3).ReadOnly = True
            Me.DataGridView1.Columns(3).Width = 50
            ' Column 4 holds the channel-side status, the same field the ChannelStatus filter
            ' matches and the double-click copies to ShippingStatus.
            Me.DataGridView1.Columns(4).Name = "ml_shipping_status"
            Me.DataGridView1.Columns(4).HeaderText = "EstatusCanal"
            Me.DataGridView1.Columns(4).DataPropertyName = "ml_shipping_status"
            Me.DataGridView1.Columns(4).ReadOnly = True
            Me.DataGridView1.Columns(4).Width = 50
            'ChannelOrderNumber
            Me.DataGridView1.Columns(5).Name = "reference_order_number"
            Me.DataGridView1.Columns(5).HeaderText = "OrdenCanal"
            Me.DataGridView1.Columns(5).DataPropertyName = "reference_order_number"
            Me.DataGridView1.Columns(5).Width = 70
            Me.DataGridView1.Columns(5).ReadOnly = True
            'SKU
            Me.DataGridView1.Columns(6).Name = "product_id"
            Me.DataGridView1.Columns(6).HeaderText = "SKU"
            Me.DataGridView1.Columns(6).DataPropertyName = "product_id"
            Me.DataGridView1.Columns(6).Width = 50
            Me.DataGridView1.Columns(6).ReadOnly = True
            'Sellersku
            Me.DataGridView1.Columns(7).Name = "seller_sku"
            Me.DataGridView1.Columns(7).HeaderText = "SellerSku"
            Me.DataGridView1.Columns(7).DataPropertyName = "seller_sku"
            Me.DataGridView1.Columns(7).Width = 70
            Me.DataGridView1.Columns(7).ReadOnly = True
            'Item
            Me.DataGridView1.Columns(8).Name = "product_name"
            Me.DataGridView1.Columns(8).HeaderText = "Item"
            Me.DataGridView1.Columns(8).DataPropertyName = "product_name"
            Me.DataGridView1.Columns(8).ReadOnly = True
            Me.DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Me.DataGridView1.Columns(8).Resizable = DataGridViewTriState.True
            'supplier
            Me.DataGridView1.Columns(9).Name = "supplier_name"
            Me.DataGridView1.Columns(9).HeaderText = "Proveedor"
            Me.DataGridView1.Columns(9).DataPropertyName = "supplier_name"
            Me.DataGridView1.Columns(9).ReadOnly = True
            Me.DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Me.DataGridView1.Columns(9).Resizable = DataGridViewTriState.True
            'Cant
            Me.DataGridView1.Columns(10).Name = "quantity"
            Me.DataGridView1.Columns(10).HeaderText = "Cant"
            Me.DataGridView1.Columns(10).DataPropertyName = "quantity"
            Me.DataGridView1.Columns(10).Width = 30
            Me.DataGridView1.Columns(10).ReadOnly = True
            'PurchaseOrderId
            Me.DataGridView1.Columns(11).Name = "purchase_order_id"
            Me.DataGridView1.Columns(11).HeaderText = "#PO_iD"
            Me.DataGridView1.Columns(11).DataPropertyName = "purchase_order_id"
            Me.DataGridView1.Columns(11).Width = 70
            Me.DataGridView1.Columns(11).ReadOnly = True
            'PurchaseOrderstatus
            Me.DataGridView1.Columns(12).Name = "purchase_line_status_id"
            Me.DataGridView1.Columns(12).HeaderText = "#PO_Estatus"
            Me.DataGridView1.Columns(12).DataPropertyName = "purchase_line_status_id"
            Me.DataGridView1.Columns(12).Width = 70
            Me.DataGridView1.Columns(12).ReadOnly = True
            'user_name
            Me.DataGridView1.Columns(13).Name = "user_name"
            Me.DataGridView1.Columns(13).HeaderText = "Usuario"
            Me.DataGridView1.Columns(13).DataPropertyName = "user_name"
            Me.DataGridView1.Columns(13).Width = 70
            Me.DataGridView1.Columns(13).ReadOnly = True
            'date_add
            Me.DataGridView1.Columns(14).Name = "date_add"
            Me.DataGridView1.Columns(14).HeaderText = "FechaCreacion"
            Me.DataGridView1.Columns(14).DataPropertyName = "date_add"
            Me.DataGridView1.Columns(14).Width = 70
            Me.DataGridView1.Columns(14).ReadOnly = True
            'customer_name
            Me.DataGridView1.Columns(15).Name = "customer_name"
            Me.DataGridView1.Columns(15).HeaderText = "Cliente"
            Me.DataGridView1.Columns(15).DataPropertyName = "customer_name"
            Me.DataGridView1.Columns(15).Width = 70
            Me.DataGridView1.Columns(15).ReadOnly = True
            'Carrier name
            Me.DataGridView1.Columns(16).Name = "carrier_name"
            Me.DataGridView1.Columns(16).HeaderText = "Paqueteria"
            Me.DataGridView1.Columns(16).DataPropertyName = "carrier_name"
            Me.DataGridView1.Columns(16).Width = 70
            Me.DataGridView1.Columns(16).ReadOnly = True
            'tracking_number
            Me.DataGridView1.Columns(17).Name = "tracking_number"
            Me.DataGridView1.Columns(17).HeaderText = "TrackingNumber"
            Me.DataGridView1.Columns(17).DataPropertyName = "tracking_number"
            Me.DataGridView1.Columns(17).Width = 70
            Me.DataGridView1.Columns(17).ReadOnly = True
            'SaleOrderLineID
            Me.DataGridView1.Columns(18).Name = "sale_order_detail_id"
            Me.DataGridView1.Columns(18).HeaderText = "Linea"
            Me.DataGridView1.Columns(18).DataPropertyName = "sale_order_detail_id"
            Me.DataGridView1.Columns(18).Width = 70
            Me.DataGridView1.Columns(18).ReadOnly = True
            'Warehouse name
            Me.DataGridView1.Columns(19).Name = "warehouse_name"
            Me.DataGridView1.Columns(19).HeaderText = "Almacen"
            Me.DataGridView1.Columns(19).DataPropertyName = "warehouse_name"
            Me.DataGridView1.Columns(19).Width = 70
            Me.DataGridView1.Columns(19).ReadOnly = True
            'customer_id
            Me.DataGridView1.Columns(20).Name = "customer_id"
            Me.DataGridView1.Columns(20).HeaderText = "CustomerId"
            Me.DataGridView1.Columns(20).DataPropertyName = "customer_id"
            Me.DataGridView1.Columns(20).Width = 10
            Me.DataGridView1.Columns(20).ReadOnly = True
            ' Hidden columns still hold their values, which the double-click and bulk update
            ' handlers read by name. They are left out of the export, which writes only visible
            ' columns.
            Me.DataGridView1.Columns(20).Visible = False
            'shipping_recipient
            Me.DataGridView1.Columns(21).Name = "shipping_recipient"
            Me.DataGridView1.Columns(21).HeaderText = "ShippingRecipient"
            Me.DataGridView1.Columns(21).DataPropertyName = "shipping_recipient"
            Me.DataGridView1.Columns(21).Width = 10
            Me.DataGridView1.Columns(21).ReadOnly = True
            Me.DataGridView1.Columns(21).Visible = False
            'shipping_id_number
            Me.DataGridView1.Columns(22).Name = "shipping_id_number"
            Me.DataGridView1.Columns(22).HeaderText = "CartNo."
            Me.DataGridView1.Columns(22).DataPropertyName = "shipping_id_number"
            Me.DataGridView1.Columns(22).Width = 10
            Me.DataGridView1.Columns(22).ReadOnly = True
            Me.DataGridView1.Columns(22).Visible = True
            'codebar
            Me.DataGridView1.Columns(23).Name = "codebar"
            Me.DataGridView1.Columns(23).HeaderText = "Barcode"
            Me.DataGridView1.Columns(23).DataPropertyName = "codebar"
            Me.DataGridView1.Columns(23).Width = 10
            Me.DataGridView1.Columns(23).ReadOnly = True
            Me.DataGridView1.Columns(23).Visible = False
            'ProductavgCost
            Me.DataGridView1.Columns(24).Name = "product_avg_cost"
            Me.DataGridView1.Columns(24).HeaderText = "CostoProm"
            Me.DataGridView1.Columns(24).DataPropertyName = "product_avg_cost"
            Me.DataGridView1.Columns(24).Width = 10
            Me.DataGridView1.Columns(24).ReadOnly = True
            Me.DataGridView1.Columns(24).Visible = True
            'unit_cost_tax_exc_last_rec
            Me.DataGridView1.Columns(25).Name = "unit_cost_tax_exc_last_rec"
            Me.DataGridView1.Columns(25).HeaderText = "CostoUltEntrada"
            Me.DataGridView1.Columns(25).DataPropertyName = "unit_cost_tax_exc_last_rec"
            Me.DataGridView1.Columns(25).Width = 10
            Me.DataGridView1.Columns(25).ReadOnly = True
            Me.DataGridView1.Columns(25).Visible = True
            'purchase_unit_cost_tax_exc
            Me.DataGridView1.Columns(26).Name = "purchase_unit_cost_tax_exc"
            Me.DataGridView1.Columns(26).HeaderText = "CostoPO"
            Me.DataGridView1.Columns(26).DataPropertyName = "purchase_unit_cost_tax_exc"
            Me.DataGridView1.Columns(26).Width = 10
            Me.DataGridView1.Columns(26).ReadOnly = True
            Me.DataGridView1.Columns(26).Visible = True
            'purchase_unit_cost_discount
            Me.DataGridView1.Columns(27).Name = "purchase_unit_cost_discount"
            Me.DataGridView1.Columns(27).HeaderText = "DescuentoPO"
            Me.DataGridView1.Columns(27).DataPropertyName = "purchase_unit_cost_discount"
            Me.DataGridView1.Columns(27).Width = 10
            Me.DataGridView1.Columns(27).ReadOnly = True
            Me.DataGridView1.Columns(27).Visible = True
            'isKitFlag
            Me.DataGridView1.Columns(28).Name = "is_kit"
            Me.DataGridView1.Columns(28).HeaderText = "is_kit"
            Me.DataGridView1.Columns(28).DataPropertyName = "is_kit"
            Me.DataGridView1.Columns(28).Width = 10
            Me.DataGridView1.Columns(28).ReadOnly = True
            ' is_kit is hidden but drives the beige kit coloring in CellFormatting and the
            ' TabPage2 choice on double-click.
            Me.DataGridView1.Columns(28).Visible = False
            'sale_order_status_id
            Me.DataGridView1.Columns(29).Name = "sale_order_status_id"
            Me.DataGridView1.Columns(29).HeaderText = "sale_order_status_id"
            Me.DataGridView1.Columns(29).DataPropertyName = "sale_order_status_id"
            Me.DataGridView1.Columns(29).Width = 10
            Me.DataGridView1.Columns(29).ReadOnly = True
            Me.DataGridView1.Columns(29).Visible = False
            'supplier_id
            Me.DataGridView1.Columns(30).Name = "supplier_id"
            Me.DataGridView1.Columns(30).HeaderText = "supplier_id"
            Me.DataGridView1.Columns(30).DataPropertyName = "supplier_id"
            Me.DataGridView1.Columns(30).Width = 10
            Me.DataGridView1.Columns(30).ReadOnly = True
            Me.DataGridView1.Columns(30).Visible = False
            ' Tipo de venta
            Me.DataGridView1.Columns(31).Name = "sale_order_type_name"
            Me.DataGridView1.Columns(31).HeaderText = "TipoVenta"
            Me.DataGridView1.Columns(31).DataPropertyName = "sale_order_type_name"
            Me.DataGridView1.Columns(31).Width = 10
            Me.DataGridView1.Columns(31).ReadOnly = True
            Me.DataGridView1.Columns(31).Visible = False
            'unit_price_tax_inc
            Me.DataGridView1.Columns(32).Name = "unit_price_tax_inc"
            Me.DataGridView1.Columns(32).HeaderText = "PVPUnitario"
            Me.DataGridView1.Columns(32).DataPropertyName = "unit_price_tax_inc"
            Me.DataGridView1.Columns(32).Width = 10
            Me.DataGridView1.Columns(32).ReadOnly = True
            Me.DataGridView1.Columns(32).Visible = True
            'total_price_tax_inc
            Me.DataGridView1.Columns(33).Name = "total_price_tax_inc"
            Me.DataGridView1.Columns(33).HeaderText = "PVPTotal"
            Me.DataGridView1.Columns(33).DataPropertyName = "total_price_tax_inc"
            Me.DataGridView1.Columns(33).Width = 10
            Me.DataGridView1.Columns(33).ReadOnly = True
            Me.DataGridView1.Columns(33).Visible = True
            'Balance
            Me.DataGridView1.Columns(34).Name = "balance"
            Me.DataGridView1.Columns(34).HeaderText = "Balance"
            ' Balance and the four columns after it come from sale_order_statement and are null
            ' for lines without a statement row, because of the left join.
            Me.DataGridView1.Columns(34).DataPropertyName = "balance"
            Me.DataGridView1.Columns(34).Width = 10
            Me.DataGridView1.Columns(34).ReadOnly = True
            Me.DataGridView1.Columns(34).Visible = True
            'Cargos
            Me.DataGridView1.Columns(35).Name = "charges"
            Me.DataGridView1.Columns(35).HeaderText = "Cargos"
            Me.DataGridView1.Columns(35).DataPropertyName = "charges"
            Me.DataGridView1.Columns(35).Width = 10
            Me.DataGridView1.Columns(35).ReadOnly = True
            Me.DataGridView1.Columns(35).Visible = True
            'Comision
            Me.DataGridView1.Columns(36).Name = "comission_1"
            Me.DataGridView1.Columns(36).HeaderText = "Comision"
            Me.DataGridView1.Columns(36).DataPropertyName = "comission_1"
            Me.DataGridView1.Columns(36).Width = 10
            Me.DataGridView1.Columns(36).ReadOnly = True
            Me.DataGridView1.Columns(36).Visible = True
            'costo de envio
            Me.DataGridView1.Columns(37).Name = "shipping_charge"
            Me.DataGridView1.Columns(37).HeaderText = "Envios"
            Me.DataGridView1.Columns(37).DataPropertyName = "shipping_charge"
            Me.DataGridView1.Columns(37).Width = 10
            Me.DataGridView1.Columns(37).ReadOnly = True
            Me.DataGridView1.Columns(37).Visible = True
            'others
            Me.DataGridView1.Columns(38).Name = "others"
            Me.DataGridView1.Columns(38).HeaderText = "Otros"
            Me.DataGridView1.Columns(38).DataPropertyName = "others"
            Me.DataGridView1.Columns(38).Width = 10
            Me.DataGridView1.Columns(38).ReadOnly = True
            Me.DataGridView1.Columns(38).Visible = True
            'mediation_status
            Me.DataGridView1.Columns(39).Name = "mediation_status"
            Me.DataGridView1.Columns(39).HeaderText = "mediation_status"
            Me.DataGridView1.Columns(39).DataPropertyName = "mediation_status"
            Me.DataGridView1.Columns(39).Width = 10
            Me.DataGridView1.Columns(39).ReadOnly = True
            ' mediation_status is shown and is also read by CellFormatting to color the order id
            ' cell.
            Me.DataGridView1.Columns(39).Visible = True
            'last_comment
            Me.DataGridView1.Columns(40).Name = "last_comment"
            Me.DataGridView1.Columns(40).HeaderText = "UltimoComentario"
            Me.DataGridView1.Columns(40).DataPropertyName = "last_comment"
            Me.DataGridView1.Columns(40).Width = 10
            Me.DataGridView1.Columns(40).ReadOnly = True
            Me.DataGridView1.Columns(40).Visible = True

            ' Binding happens after the columns are configured, so each data column lands in the
            ' grid column whose DataPropertyName matches it.
            Me.DataGridView1.DataSource = Response_DS.Tables(0)
            MDIParent1.MDIMessage_lbl.Text = "..."

            'generates the total amount of the selected orders
            _getTotals()

        End If
    End Sub

    ''' <summary>
    ''' Sums total_price_tax_inc over every grid row, ticked or not, treats DBNull as 0, and writes
    ''' the sum to TXTTotalAmount. It reads the grid rather than the table, so it has to run after
    ''' the binding. The format '0,0.00' adds group separators and two decimals: 1234.5 shows as
    ''' 1,234.50 where the culture groups with commas.
    ''' </summary>
    Private Sub _getTotals()
        'burn total of amounts
        Dim TotalVentas As Decimal
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1 Step +1
            If IsDBNull(Me.DataGridView1.Rows(i).Cells("total_price_tax_inc").Value) Then
                TotalVentas += 0
            Else
                ' Value is an Object; adding it to a Decimal relies on a late-bound conversion, so
                ' the column has to hold numeric values.
                TotalVentas += Me.DataGridView1.Rows(i).Cells("total_price_tax_inc").Value
            End If
        Next

        'paste total amount
        Me.TXTTotalAmount.Text = TotalVentas.ToString("0,0.00")
    End Sub

    ''' <summary>
    ''' Ticks chk on every row, so that export and bulk update cover the whole result.
    ''' </summary>
    Private Sub LinkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSelectAll.LinkClicked
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1 Step +1
            Me.DataGridView1.Rows(i).Cells("chk").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Clears every tick, leaving export with a header only and bulk update with nothing to do.
    ''' </summary>
    Private Sub LinkUnselectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkUnselectAll.LinkClicked
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1 Step +1
            Me.DataGridView1.Rows(i).Cells("chk").Value = False
        Next
    End Sub

    ''' <summary>
    ''' Writes the ticked rows as a semicolon-separated text file under C:\MerchantExportCBT,
    ''' creating the folder when needed, and then opens that folder. Only visible columns are
    ''' written, in grid order, after a header row of column Names. chk is itself visible, so the
    ''' header begins with 'chk' and each data line begins with True.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim fecha As Date = DateTime.Now
        ' The name joins the padded year, month, day, hour, minute and second.
        ' File.CreateText overwrites a file with the same name.
        Dim sFileDate As String = fecha.ToString("yyyyMMddHHmmss")
        Dim sPath As String = "C:\MerchantExportCBT"
        If Not System.IO.Directory.Exists(sPath) Then
            System.IO.Directory.CreateDirectory(sPath)
        End If
        Dim objWriter As System.IO.StreamWriter = System.IO.File.CreateText(sPath + "\bitacora_ventas_balance_" + sFileDate + ".txt")

        Dim separador As String = ";"
        Dim cellstring As String
        ' ColumnsCount is the last column index, 40 after a search. A separator follows each
        ' written value except the one at that index; last_comment sits there and is visible, so
        ' lines end without a separator.
        Dim ColumnsCount As Integer = Me.DataGridView1.Columns.Count - 1
        Dim rowstring As String = ""
        'Write column header to file
        Dim ShowHeader As Boolean = True
        If ShowHeader = True Then
            For colIndex As Integer = 0 To ColumnsCount
                If Me.DataGridView1.Columns(colIndex).Visible = True Then
                    ' Semicolons are stripped from names and values so they cannot shift the
                    ' columns of the file.
                    rowstring += Replace(Me.DataGridView1.Columns(colIndex).Name, separador, "") & IIf(colIndex < ColumnsCount, separador, "")
                End If
            Next
            objWriter.WriteLine(rowstring)
        End If

        'Write data rows to file.
        For rowIndex As Integer = 0 To Me.DataGridView1.Rows.Count() - 1
            ' Only ticked rows are written; CBool turns an untouched chk cell's Nothing into
            ' False.
            If CBool(Me.DataGridView1.Rows(rowIndex).Cells(0).Value) Then 'checked
                rowstring = "" 'reset the rowstring with every new row
                For colIndex As Integer = 0 To ColumnsCount
                    If Me.DataGridView1.Columns(colIndex).Visible = True Then
                        'validamos si el dato es vacio o no, para validar saltos de linea y carro de retorno
                        If IsDBNull(Me.DataGridView1.Rows(rowIndex).Cells(colIndex).Value) Or IsNothing(Me.DataGridView1.Rows(rowIndex).Cells(colIndex).Value) Then
                            rowstring += Replace("NA", separador, "") & IIf(colIndex < ColumnsCount, separador, "")
                        Else
                            cellstring = Me.DataGridView1.Rows(rowIndex).Cells(colIndex).Value.ToString()
                            ' Carriage returns and line feeds are removed so each grid row stays
                            ' on one line of the file; multi-line text such as last_comment is
                            ' flattened this way.
                            cellstring = cellstring.Replace(Chr(13), "")
                            cellstring = cellstring.Replace(Chr(10), "")
                            'Add data to rowstring and suppress delimiter if user is writing last data in row
                            rowstring += Replace(cellstring, separador, "") & IIf(colIndex < ColumnsCount, separador, "")
                        End If
                    End If
                Next
                objWriter.WriteLine(rowstring)
            End If
        Next
        ' Close flushes and releases the file before the message and the folder are shown.
        objWriter.Close()
        MsgBox("Se exporto correctamente")
        ' Process.Start with a folder path opens that folder in the shell.
        Process.Start("C:\MerchantExportCBT")
    End Sub

    ''' <summary>
    ''' Double-clicking a cell in column 2, the sale_order_id column, copies fields of the current
    ''' row into SaleOrderDetailForm and shows it modally. Header cells have RowIndex -1 and are
    ''' ignored. All values are read from CurrentRow, not from e.RowIndex.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.ColumnIndex = 2 AndAlso e.RowIndex >= 0 Then
            Dim DelOrderID As Integer
            DelOrderID = CInt(Me.DataGridView1.CurrentRow.Cells("sale_order_id").Value)
            SaleOrderDetailForm.SaleOrderDetailIdLBL.Text = Me.DataGridView1.CurrentRow.Cells("sale_order_detail_id").Value
            SaleOrderDetailForm.CustomerIdLBL.Text = Me.DataGridView1.CurrentRow.Cells("customer_id").Value
            SaleOrderDetailForm.ProductNameTxt.Text = Me.DataGridView1.CurrentRow.Cells("product_name").Value
            SaleOrderDetailForm.SaleOrderStatusIdTxt.Text = Me.DataGridView1.CurrentRow.Cells("sale_order_status_id").Value
            SaleOrderDetailForm.SaleOrderStatusNameTxt.Text = Me.DataGridView1.CurrentRow.Cells("status_name").Value
            ' Fields that may be null get a default such as NA, 0 or an empty string, because
            ' converting DBNull to a String for Text throws; the other fields are assigned without
            ' a check.
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("shipping_recipient").Value) Then
                SaleOrderDetailForm.PaymentNameTxt.Text = "NA"
            Else
                SaleOrderDetailForm.PaymentNameTxt.Text = Me.DataGridView1.CurrentRow.Cells("shipping_recipient").Value
            End If
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("shipping_id_number").Value) Then
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = 0
            Else
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = Me.DataGridView1.CurrentRow.Cells("shipping_id_number").Value
            End If
            SaleOrderDetailForm.SODateAddTxt.Text = Me.DataGridView1.CurrentRow.Cells("date_add").Value.ToString
            SaleOrderDetailForm.ProductIdTXT.Text = Me.DataGridView1.CurrentRow.Cells("product_id").Value
            SaleOrderDetailForm.SellerSkuTxt.Text = Me.DataGridView1.CurrentRow.Cells("seller_sku").Value
            SaleOrderDetailForm.SupplierNameTxt.Text = Me.DataGridView1.CurrentRow.Cells("supplier_name").Value
            SaleOrderDetailForm.QuantityTxt.Text = Me.DataGridView1.CurrentRow.Cells("quantity").Value
            SaleOrderDetailForm.SupplierIdTxt.Text = Me.DataGridView1.CurrentRow.Cells("supplier_id").Value
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("product_avg_cost").Value) Then
                SaleOrderDetailForm.CostTaxExcTxt.Text = 0
            Else
                SaleOrderDetailForm.CostTaxExcTxt.Text = Me.DataGridView1.CurrentRow.Cells("product_avg_cost").Value
            End If
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("reference_order_number").Value) Then
                SaleOrderDetailForm.ReferenceOrderTxt.Text = ""
            Else
                SaleOrderDetailForm.ReferenceOrderTxt.Text = Me.DataGridView1.CurrentRow.Cells("reference_order_number").Value
            End If
            SaleOrderDetailForm.ChannelTxt.Text = Me.DataGridView1.CurrentRow.Cells("customer_name").Value
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("carrier_name").Value) Then
                SaleOrderDetailForm.CarrierTxt.Text = ""
            Else
                SaleOrderDetailForm.CarrierTxt.Text = Me.DataGridView1.CurrentRow.Cells("carrier_name").Value
            End If
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("tracking_number").Value) Then
                SaleOrderDetailForm.TrackingNumberTxt.Text = ""
            Else
                SaleOrderDetailForm.TrackingNumberTxt.Text = Me.DataGridView1.CurrentRow.Cells("tracking_number").Value
            End If
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("ml_shipping_status").Value) Then
                SaleOrderDetailForm.ShippingStatus.Text = ""
            Else
                SaleOrderDetailForm.ShippingStatus.Text = Me.DataGridView1.CurrentRow.Cells("ml_shipping_status").Value
            End If
            ' Non-kit lines, with is_kit null or 0, lose TabPage2 on the detail form and get
            ' isKitLBL 0; kit lines keep the tab and get 1.
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("is_kit").Value) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                SaleOrderDetailForm.isKitLBL.Text = 0
            Else
                If Me.DataGridView1.CurrentRow.Cells("is_kit").Value = 0 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                    SaleOrderDetailForm.isKitLBL.Text = 0
                Else
                    SaleOrderDetailForm.isKitLBL.Text = 1
                End If
            End If
            ' TabPage3 is kept only when count_items is above 1: 3 items keeps it and sets
            ' isCartLBL to 1, while 1 or null removes it and sets 0.
            If IsDBNull(Me.DataGridView1.CurrentRow.Cells("count_items").Value) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                SaleOrderDetailForm.isCartLBL.Text = 0
            Else
                If Me.DataGridView1.CurrentRow.Cells("count_items").Value <= 1 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                    SaleOrderDetailForm.isCartLBL.Text = 0
                Else
                    SaleOrderDetailForm.isCartLBL.Text = 1
                End If
            End If

            ' The order id is set just before ShowDialog, which blocks until the detail form
            ' closes.
            SaleOrderDetailForm.SaleOrderIdTxt.Text = DelOrderID
            SaleOrderDetailForm.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Runs for each cell as it is formatted, so the row's colors are set again every time. Each
    ''' block first checks that its column exists, because the grid has no columns before the first
    ''' search and right after each clear.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Header cells have RowIndex -1 and no data row to read.
        If e.RowIndex < 0 Then Return

        Dim MedStatus, Timing As String

        If Me.DataGridView1.Columns("mediation_status") Is Nothing Then
        Else
            ' Convert.ToString turns DBNull into an empty string, so rows with no mediation fall
            ' through to White.
            MedStatus = Convert.ToString(Me.DataGridView1.Rows(e.RowIndex).Cells("mediation_status").Value)

            ' Only the sale_order_id cell is colored: open claims or disputes in red, closed ones
            ' in light yellow, and any return in light blue.
            If MedStatus = "claim_opened" Or MedStatus = "dispute_opened" Then
                Me.DataGridView1.Rows.Item(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.IndianRed
            ElseIf MedStatus = "claim_closed" Or MedStatus = "dispute_closed" Then
                Me.DataGridView1.Rows.Item(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightYellow
            ElseIf MedStatus = "return_opened" Or MedStatus = "return_closed" Then
                Me.DataGridView1.Rows.Item(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightSkyBlue
            Else
                Me.DataGridView1.Rows.Item(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.White
            End If
        End If

        ' The columns the search sets up include neither timing nor DaysDiff, so this block only
        ' acts if such columns are present.
        If Me.DataGridView1.Columns("timing") Is Nothing Then
        Else

            'validaciones si las columnas existen.
            If IsDBNull(Me.DataGridView1.Rows(e.RowIndex).Cells("timing").Value) Then

            Else
                Timing = Me.DataGridView1.Rows(e.RowIndex).Cells("timing").Value
                If Timing = "Vencida" Then
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.Red
                ElseIf Timing = "Por Vencer" Then
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.Yellow
                Else
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.White
                End If
            End If
        End If


        ' Kit lines get a beige seller_sku and product_name, and other lines get white; a null
        ' is_kit leaves the colors as they are.
        If Me.DataGridView1.Columns("is_kit") Is Nothing Then
        Else

            'validaciones si las columnas existen.
            If IsDBNull(Me.DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value) Then

            Else
                Dim isKit As Integer
                isKit = Me.DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value
                If isKit = 1 Then
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("seller_sku").Style.BackColor = Color.Beige
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("product_name").Style.BackColor = Color.Beige
                Else
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("seller_sku").Style.BackColor = Color.White
                    Me.DataGridView1.Rows.Item(e.RowIndex).Cells("product_name").Style.BackColor = Color.White
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs a bulk action on ticked rows after a Yes/No confirmation; 6 is the value of
    ''' DialogResult.Yes. Only the action 'ActualizarInfoML' enters the loop; for any other value
    ''' the closing message is shown all the same. Each ticked row is dispatched on its customer_id
    ''' to a model class from MerchantBLLWPF.Modelos that fetches the order by reference number and
    ''' updates its status. Customer ids not listed in the Select Case are passed over.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim msgboxanwser As Integer = Telerik.WinControls.RadMessageBox.Show("¿Esta a punto de hacer un cambio masivo en MERCHANT, desea continuar?", "Aviso", MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question)
        If msgboxanwser = 6 Then

            Dim SaleOrderId As Integer
            Dim ReferenceId As String
            Dim Ordercustomerid As Integer
            Dim action As String
            Dim TrackingNumber As String
            Dim Carrier As String

            ' SelectedValue is the action_name text from the list filled in Load.
            action = ActionMerchantCB.SelectedValue

            If action = "ActualizarInfoML" Then

                For Each row As DataGridViewRow In Me.DataGridView1.Rows
                    If CBool(row.Cells("chk").Value) Then
                        'Assing values
                        SaleOrderId = row.Cells("sale_order_id").Value
                        ReferenceId = Convert.ToString(row.Cells("reference_order_number").Value)
                        Ordercustomerid = row.Cells("customer_id").Value
                        ' A missing tracking number is sent as the text 0; only the calls for
                        ' customers 100 and 102 use it.
                        If IsDBNull(row.Cells("tracking_number").Value) Then
                            TrackingNumber = "0"
                        Else
                            TrackingNumber = row.Cells("tracking_number").Value
                        End If
                        Carrier = Convert.ToString(row.Cells("carrier_name").Value)

                        Select Case Ordercustomerid

                            Case 27, 86, 87 'Mercadolibre

                                ' A new mdlMercadoLibre instance logs in for every ticked row in
                                ' this group, so ten such rows mean ten logins.
                                Dim mlML As New MerchantBLLWPF.Modelos.mdlMercadoLibre
                                mlML.Login()

                                Dim MLOrderdata As MerchantBLLWPF.Modelos.clsPedidoMercadoLibre
                                MLOrderdata = mlML.GetOrder(ReferenceId)

                                ' When GetOrder returns Nothing, the order is fetched again with
                                ' GetOrder2, which returns a different class. Both paths then look
                                ' up the shipment by shipping.id and pass the order and shipment
                                ' to the matching ActualizaEstatus variant.
                                If MLOrderdata Is Nothing Then
                                    Dim MLOrderdataV2 As MerchantBLLWPF.Modelos.clsPedidoMercadoLibre2
                                    MLOrderdataV2 = mlML.GetOrder2(ReferenceId)

                                    Dim ml_shipmentinfo As MerchantBLLWPF.Modelos.clsShipmentMercadoLibre
                                    ml_shipmentinfo = mlML.GetShipmentInfo(CLng(MLOrderdataV2.shipping.id))
                                    mlML.ActualizaEstatus2(MLOrderdataV2, ml_shipmentinfo)
                                Else

                                    Dim ml_shipmentinfo As MerchantBLLWPF.Modelos.clsShipmentMercadoLibre
                                    ml_shipmentinfo = mlML.GetShipmentInfo(CLng(MLOrderdata.shipping.id))
                                    mlML.ActualizaEstatus(MLOrderdata, ml_shipmentinfo)
                                End If

                            Case 23 'Linio
                                Dim ml As New MerchantBLLWPF.Modelos.mdlLinio
                                Dim Linioorden As MerchantBLLWPF.Modelos.clsPedidoLinio
                                Linioorden = ml.GetOrder(ReferenceId)
                                ml.ActualizaEstatus(Linioorden, ReferenceId)
                            Case 80 'Claro
                                'Instancia de clase mdl claro
                                Dim ml As New MerchantBLLWPF.Modelos.mdlClaro
                                Dim Claroorden As MerchantBLLWPF.Modelos.clsPedidoClaro
                                Claroorden = ml.GetOrder(ReferenceId)
                                ml.ActualizaEstatus(Claroorden, ReferenceId)
                            Case 81 'Walmart

                                Dim ml As New MerchantBLLWPF.Modelos.mdlWalmart
                                ml.Login()
                                Dim walmartorden As MerchantBLLWPF.Modelos.clsPedidoWalmart
                                walmartorden = ml.GetOrder(ReferenceId)
                                ml.ActualizaEstatus(walmartorden, ReferenceId)

                            ' Customer 96 uses mdlElektra: it logs in before fetching the order,
                            ' and its ActualizaEstatus takes only the order.
                            Case 96

                                Dim ml As New MerchantBLLWPF.Modelos.mdlElektra
                                Dim login_result As String = ml.Login()

                                Dim elektraorden As MerchantBLLWPF.Modelos.clsPedidoElektra
                                elektraorden = ml.GetOrder(ReferenceId)
                                ml.ActualizaEstatus(elektraorden)

                            ' Customers 100 and 102 both use mdlLiverpool but call different
                            ' method pairs: the tracking number confirmation first, then the
                            ' shipping confirmation, each with the row's sale order id. Only the
                            ' 100 path passes the carrier name.
                            Case 100

                                Dim ml As New MerchantBLLWPF.Modelos.mdlLiverpool
                                Dim confirm_shippingTNLP As Boolean = ml.ConfirmShippingTrackingNumberLP(ReferenceId, TrackingNumber, Carrier, row.Cells("sale_order_id").Value)
                                Dim confirm_shippingLP As Boolean = ml.ConfirmShippingLP(ReferenceId, row.Cells("sale_order_id").Value)

                            Case 102

                                Dim ml As New MerchantBLLWPF.Modelos.mdlLiverpool
                                Dim confirm_shippingTNC As Boolean = ml.ConfirmShippingTrackingNumberCoppel(ReferenceId, TrackingNumber, row.Cells("sale_order_id").Value)
                                Dim confirm_shipping As Boolean = ml.ConfirmShippingCoppel(ReferenceId, row.Cells("sale_order_id").Value)

                        End Select
                    End If


                Next
            End If

            ' Reached once the loop ends. An exception from any channel call leaves the handler
            ' before this message, with the rows before it already processed.
            MsgBox("El proceso termino con exito", MsgBoxStyle.Information, "Aviso")
        End If

    End Sub

End Class
