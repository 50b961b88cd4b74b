' Shows a log of sales-order movements. On load it fills filter lists from MySQL. The search
' button builds one query from the chosen filters, runs it, and binds the rows to a grid with a
' tick-box column in front. Rows the user ticks can be exported to a semicolon-separated text
' file. Double-clicking an order id or purchase order id opens a detail view. The handlers share
' state only through the form's controls: Load fills the lists, _Search reads their selections and
' rebuilds the grid, and the export, double-click and formatting handlers find cells by the column
' names _Search assigns.
Imports System.IO
Imports Telerik.WinControls

''' <summary>
''' Besides its own controls, the form reads ds_userinfo and writes to MDIParent1's status label and
''' to SaleOrderDetailForm's fields.
''' </summary>
Public Class WarehouseBitacora

    Private Sub WarehouseBitacora_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each list query puts a placeholder row with id 0 in front of the real rows. ORDER BY 2
        ' sorts that placeholder among the names by its text, and SelectedIndex 0 then picks
        ' whichever row sorts first.
        Dim mysql_cmd As New MySqlConnector.MySqlCommand With {.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"}
        Dim ds_supplier As DataSet = _GetDataSet(mysql_cmd, "ds_supplier_list")
        With SupplierIdLB
            .DataSource = ds_supplier.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With

        ' Only customers that have type-1 orders added since one month before today are listed,
        ' and GROUP BY lists each of them once. This list gets no SelectedIndex, so its selection
        ' is left as the control sets it on binding.
        mysql_cmd = New MySqlConnector.MySqlCommand With {.CommandText = "SELECT 0 AS 'customer_id', '--Todos--' AS 'customer_name' UNION SELECT customer_id,customer_name FROM v_getSaleOrderHeaderList WHERE 1=1 AND (sale_order_type_id = 1) AND (date_add>=CURDATE() + INTERVAL '-1' MONTH) GROUP BY customer_id, customer_name ORDER BY 2;"}
        Dim ds_customer As DataSet = _GetDataSet(mysql_cmd, "ds_channel_list")
        With CustomerIdLB
            .DataSource = ds_customer.Tables(0)
            .DisplayMember = "customer_name"
            .ValueMember = "customer_id"
        End With

        ' From here on the same command object is reused, and only its CommandText is replaced for
        ' each list.
        mysql_cmd.CommandText = "SELECT 0 AS 'sale_order_status_id', '--Todos--' AS 'status_name' UNION SELECT sale_order_status_id,status_name FROM sale_order_status ORDER BY 2;"
        Dim ds_status As DataSet = _GetDataSet(mysql_cmd, "ds_status_list")
        With StatusIdLB
            .DataSource = ds_status.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "sale_order_status_id"
            .SelectedIndex = 0
        End With

        ' Channel statuses have no numeric id, so the status text itself is the value. _Search
        ' later quotes that text into the SQL.
        mysql_cmd.CommandText = "SELECT '--Todos--' AS 'status_name' UNION SELECT status_name FROM sale_mkp_status ORDER BY 1;"
        Dim ds_channel As DataSet = _GetDataSet(mysql_cmd, "ds_status_list")
        With ChannelStatusLB
            .DataSource = ds_channel.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "status_name"
            .SelectedIndex = 0
        End With

        mysql_cmd.CommandText = "SELECT 0 AS 'sale_order_type_id', '--Todos--' AS 'order_sale_name' UNION SELECT sale_order_type_id,order_sale_name FROM sale_order_type ORDER BY 2;"
        Dim ds_ordertype As DataSet = _GetDataSet(mysql_cmd, "ds_sale_order_type_list")
        With OrderTypeCB
            .DataSource = ds_ordertype.Tables(0)
            .DisplayMember = "order_sale_name"
            .ValueMember = "sale_order_type_id"
            .SelectedIndex = 0
        End With

        ' Selecccion de almacen.
        If ds_userinfo.Tables(0).Rows(0)("warehouse_id") = 0 Then
            mysql_cmd.CommandText = "SELECT 0 AS 'warehouse_id', '--Todos--' AS 'reference' UNION select warehouse_id, reference from warehouse where warehouse_type_id = 1 and active = 1;"
        Else
            mysql_cmd.CommandText = "SELECT 0 AS 'warehouse_id', '--Todos--' AS 'reference' UNION select warehouse_id, reference from warehouse where warehouse_id = " & ds_userinfo.Tables(0).Rows(0)("warehouse_id") & ";"
        End If
        Dim ds_warehouse As DataSet = _GetDataSet(mysql_cmd, "ds_warehouse_list")
        With WarehouseIdCB
            .DataSource = ds_warehouse.Tables(0)
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
            .SelectedIndex = 0
        End With

        ' The search uses only the date part. With the end set to tomorrow, the default range
        ' covers all of today.
        DateTimePicker1.Value = Date.Now.AddDays(0)
        DateTimePicker2.Value = Date.Now.AddDays(1)
    End Sub

    ''' <summary>
    ''' Runs the search with whatever filters are currently set.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        _Search()
    End Sub

    ''' <summary>
    ''' Reads every filter control, builds one SELECT over the tracking, user and bitacora view
    ''' tables, runs it and rebuilds the grid columns by hand. The grid is emptied before anything
    ''' else, so an early exit or an empty result leaves it blank.
    ''' </summary>
    Public Sub _Search()
        ' The picker text is turned back into dates and formatted as yyyy-MM-dd. In that form the
        ' strings can be compared as text at the date check and spliced into the SQL.
        Dim i_date_from As Date = Convert.ToDateTime(DateTimePicker1.Text)
        Dim d__from As String = String.Format("{0:yyyy-MM-dd}", i_date_from)
        Dim i_date_to As Date = Convert.ToDateTime(DateTimePicker2.Text)
        Dim d_until As String = String.Format("{0:yyyy-MM-dd}", i_date_to)
        ' The selected ids are joined with commas. Picking ids 5 and 9 gives "5,9,", and the next
        ' line trims that to "5,9". With nothing selected the string stays "" and the filter for
        ' it is skipped.
        Dim i_channel As String = CustomerIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("customer_id") & ","))
        If i_channel.Length > 0 Then i_channel = i_channel.Substring(0, i_channel.Length - 1)
        Dim i_supplier As String = SupplierIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("supplier_id") & ","))
        If i_supplier.Length > 0 Then i_supplier = i_supplier.Substring(0, i_supplier.Length - 1)
        Dim i_status As String = StatusIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("sale_order_status_id") & ","))
        If i_status.Length > 0 Then i_status = i_status.Substring(0, i_status.Length - 1)
        ' Channel statuses are joined as quoted text. Picking a and b gives a','b',' and cutting
        ' the last two characters leaves a','b'. The filter step then adds the opening quote and
        ' the closing bracket to make in ('a','b').
        Dim ch_status As String = ChannelStatusLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems("status_name") & "','"))
        If ch_status.Length > 1 Then ch_status = ch_status.Substring(0, ch_status.Length - 2)
        Dim i_ordertype As Integer = OrderTypeCB.SelectedValue.ToString
        Dim i_warehouse As Integer = WarehouseIdCB.SelectedValue.ToString
        Dim i_text As String = SearchTxt.Text

        Dim mysql_cmd As New MySqlConnector.MySqlCommand
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        ' Each filter below is appended with AND, so it extends the ON condition of the last inner
        ' join. For an inner join this keeps the same rows a WHERE clause would.
        mysql_cmd.CommandText = "SELECT
        c.count_items,  
        c.sale_order_id,
        c.status_name,
        c.ml_shipping_status,
        c.reference_order_number,
        c.product_id,
        c.seller_sku,
        c.product_name,
        c.supplier_name,
        c.quantity,
        c.purchase_order_id,
        c.purchase_line_status_id,
        b.user_name,
        a.date_created,
        c.customer_name,
        c.carrier_name,
        c.tracking_number,
        c.sale_order_detail_id,
        c.warehouse_name,
        c.customer_id,
        c.shipping_recipient,
        c.shipping_id_number,
        c.codebar,
        c.cost_tax_exc,
        c.purchase_unit_cost_tax_exc,
        c.purchase_unit_cost_discount,
        c.is_kit,
        c.sale_order_status_id,
        c.supplier_id,
        c.sale_order_type_name,
        c.unit_price_tax_inc,
        c.total_price_tax_inc,
        c.mediation_status,
        c.product_avg_cost,
	    c.multiguia_flag
        FROM
        sale_order_tracking AS a
        INNER JOIN `user` AS b ON a.user_id = b.user_id
        INNER JOIN mu_v_bitacoraventas_light AS c ON a.sale_order_id = c.sale_order_id"

        ' Only text of four or more characters is searched. It is split on commas, and each piece
        ' becomes its own parameter in the IN lists for the order ids and the reference number.
        ' The whole text is bound once more for the substring matches on SKU, name and tracking
        ' number. For example "1001,1002" gives @search_key0 and @search_key1, while the LIKE
        ' conditions look for "1001,1002". The pieces keep any surrounding spaces.
        If Len(i_text) > 3 Then
            Dim search_keys As String() = i_text.Split(","c)
            Dim key_params As New List(Of String)
            For k As Integer = 0 To search_keys.Length - 1
                key_params.Add("@search_key" & k)
                mysql_cmd.Parameters.AddWithValue("@search_key" & k, search_keys(k))
            Next
            Dim i_text_clean As String = String.Join(",", key_params)
            mysql_cmd.Parameters.AddWithValue("@search_text", i_text)
            mysql_cmd.CommandText &= " AND (c.sale_order_id in (" & i_text_clean & ") OR c.purchase_order_id in (" & i_text_clean & ") OR c.reference_order_number in (" & i_text_clean & ") OR c.seller_sku like CONCAT('%', @search_text, '%') OR c.product_name like CONCAT('%', @search_text, '%') OR c.tracking_number like CONCAT('%', @search_text, '%'))"
        End If

        ' With the date filter on, the yyyy-MM-dd strings sort in date order. A start after the
        ' end resets both pickers to today, warns the user and leaves before any query runs. With
        ' the filter off, both strings become "0", which the later date step reads as no range.
        If chb_FilterByDate.Checked = True Then
            If d__from > d_until Then
                DateTimePicker1.Value = Today
                DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.")
                Exit Sub
            End If
        Else
            d__from = "0"
            d_until = "0"
        End If

        If Len(i_channel) > 0 And i_channel <> "0" Then
            mysql_cmd.CommandText &= " AND (c.customer_id in (" & i_channel & "))"
        End If
        If Len(i_supplier) > 0 And i_supplier <> "0" Then
            mysql_cmd.CommandText &= " AND (c.supplier_id in (" & i_supplier & "))"
        End If
        If Len(i_status) > 0 And i_status <> "0" Then
            mysql_cmd.CommandText &= " AND (a.sale_order_status_id in (" & i_status & "))"
        End If
        If i_ordertype <> 0 Then
            mysql_cmd.CommandText &= " AND (c.sale_order_type_id = " & i_ordertype & ")"
        End If
        If i_warehouse <> 0 Then
            mysql_cmd.CommandText &= " AND (c.warehouse_id = " & i_warehouse & ")"
        End If
        If Len(ch_status) > 0 And ch_status <> "0" Then
            If ch_status <> "--Todos--'" Then mysql_cmd.CommandText &= " AND (c.ml_shipping_status in ('" & ch_status & "))"
        End If

        ' "0" marks the date filter as off, and then only the last two months are searched. A
        ' single day is matched with LIKE on the datetime text. Otherwise the range runs from
        ' midnight of the first day up to midnight after the end day, so the whole end day counts.
        If d__from <> "0" And d_until <> "0" Then
            If d__from = d_until Then
                mysql_cmd.CommandText &= " AND (a.date_created like '%" & d__from & "%')"
            Else
                mysql_cmd.CommandText &= " AND (a.date_created >= '" & d__from & "' AND a.date_created < DATE_ADD('" & d_until & "', INTERVAL 1 DAY))"
            End If
        Else
            mysql_cmd.CommandText &= " AND (a.date_created >= (DATE_SUB(CURDATE(), INTERVAL 2 MONTH)))"
        End If

        ' One product id is left out of every search. Results are ordered by movement date, oldest
        ' first.
        mysql_cmd.CommandText &= " AND (c.product_id <> 30100)"
        mysql_cmd.CommandText &= " ORDER BY a.date_created"

        ' Only the first table of the returned DataSet is read, both for the row count and for
        ' binding.
        Dim ds_orders As DataSet = _GetDataSet(mysql_cmd, "ds_orderlist")
        Dim ds_qty As Integer = ds_orders.Tables(0).Rows.Count

        If ds_qty <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            ' Style 16 shows the message with the critical icon and a single OK button.
            MsgBox("Sin resultados en la busqueda", 0 + 16 + 0, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & ds_qty & " registros"

            ' AutoGenerateColumns is off, so only the columns defined below appear. ColumnCount 30
            ' creates text columns 0 to 29, and inserting the check box at index 0 shifts them to
            ' 1 to 30. That is why the indices below run to 30 and why names are assigned only
            ' after the insert.
            DataGridView1.AutoGenerateColumns = False
            DataGridView1.ColumnCount = 30

            Dim checkBoxColumn As New DataGridViewCheckBoxColumn
            checkBoxColumn.HeaderText = ""
            checkBoxColumn.Width = 25
            checkBoxColumn.Name = "chk"
            DataGridView1.Columns.Insert(0, checkBoxColumn)
            ' Each column's Name is what the other handlers use to look up cells, and its
            ' DataPropertyName is the result field it binds to.
            DataGridView1.Columns(1).Name = "count_items"
            DataGridView1.Columns(1).HeaderText = "#Items"
            DataGridView1.Columns(1).DataPropertyName = "count_items"
            DataGridView1.Columns(1).Width = 10
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(1).Visible = True

            DataGridView1.Columns(2).Name = "sale_order_id"
            DataGridView1.Columns(2).HeaderText = "#SO_iD"
            DataGridView1.Columns(2).DataPropertyName = "sale_order_id"
            DataGridView1.Columns(2).Width = 60
            DataGridView1.Columns(2).ReadOnly = True

            DataGridView1.Columns(3).Name = "status_name"
            DataGridView1.Columns(3).HeaderText = "EstatusMerchant"
            DataGridView1.Columns(3).DataPropertyName = "status_name"
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(3).Width = 50

            DataGridView1.Columns(4).Name = "ml_shipping_status"
            DataGridView1.Columns(4).HeaderText = "EstatusCanal"
            DataGridView1.Columns(4).DataPropertyName = "ml_shipping_status"
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).Width = 50

            DataGridView1.Columns(5).Name = "reference_order_number"
            DataGridView1.Columns(5).HeaderText = "OrdenCanal"
            DataGridView1.Columns(5).DataPropertyName = "reference_order_number"
            DataGridView1.Columns(5).Width = 70
            DataGridView1.Columns(5).ReadOnly = True

            DataGridView1.Columns(6).Name = "product_id"
            DataGridView1.Columns(6).HeaderText = "SKU"
            DataGridView1.Columns(6).DataPropertyName = "product_id"
            DataGridView1.Columns(6).Width = 50
            DataGridView1.Columns(6).ReadOnly = True

            DataGridView1.Columns(7).Name = "seller_sku"
            DataGridView1.Columns(7).HeaderText = "SellerSku"
            DataGridView1.Columns(7).DataPropertyName = "seller_sku"
            DataGridView1.Columns(7).Width = 70
            DataGridView1.Columns(7).ReadOnly = True

            DataGridView1.Columns(8).Name = "product_name"
            DataGridView1.Columns(8).HeaderText = "Item"
            DataGridView1.Columns(8).DataPropertyName = "product_name"
            DataGridView1.Columns(8).ReadOnly = True
            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(8).Resizable = DataGridViewTriState.True

            DataGridView1.Columns(9).Name = "supplier_name"
            DataGridView1.Columns(9).HeaderText = "Proveedor"
            DataGridView1.Columns(9).DataPropertyName = "supplier_name"
            DataGridView1.Columns(9).ReadOnly = True
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(9).Resizable = DataGridViewTriState.True

            DataGridView1.Columns(10).Name = "quantity"
            DataGridView1.Columns(10).HeaderText = "Cant"
            DataGridView1.Columns(10).DataPropertyName = "quantity"
            DataGridView1.Columns(10).Width = 30
            DataGridView1.Columns(10).ReadOnly = True

            DataGridView1.Columns(11).Name = "purchase_order_id"
            DataGridView1.Columns(11).HeaderText = "#PO_iD"
            DataGridView1.Columns(11).DataPropertyName = "purchase_order_id"
            DataGridView1.Columns(11).Width = 70
            DataGridView1.Columns(11).ReadOnly = True

            DataGridView1.Columns(12).Name = "purchase_line_status_id"
            DataGridView1.Columns(12).HeaderText = "#PO_Estatus"
            DataGridView1.Columns(12).DataPropertyName = "purchase_line_status_id"
            DataGridView1.Columns(12).Width = 70
            DataGridView1.Columns(12).ReadOnly = True

            DataGridView1.Columns(13).Name = "user_name"
            DataGridView1.Columns(13).HeaderText = "Usuario"
            DataGridView1.Columns(13).DataPropertyName = "user_name"
            DataGridView1.Columns(13).Width = 70
            DataGridView1.Columns(13).ReadOnly = True

            DataGridView1.Columns(14).Name = "date_created"
            DataGridView1.Columns(14).HeaderText = "FechaMovimiento"
            DataGridView1.Columns(14).DataPropertyName = "date_created"
            DataGridView1.Columns(14).Width = 70
            DataGridView1.Columns(14).ReadOnly = True

            DataGridView1.Columns(15).Name = "customer_name"
            DataGridView1.Columns(15).HeaderText = "Cliente"
            DataGridView1.Columns(15).DataPropertyName = "customer_name"
            DataGridView1.Columns(15).Width = 70
            DataGridView1.Columns(15).ReadOnly = True

            DataGridView1.Columns(16).Name = "carrier_name"
            DataGridView1.Columns(16).HeaderText = "Paqueteria"
            DataGridView1.Columns(16).DataPropertyName = "carrier_name"
            DataGridView1.Columns(16).Width = 70
            DataGridView1.Columns(16).ReadOnly = True

            DataGridView1.Columns(17).Name = "tracking_number"
            DataGridView1.Columns(17).HeaderText = "TrackingNumber"
            DataGridView1.Columns(17).DataPropertyName = "tracking_number"
            DataGridView1.Columns(17).Width = 70
            DataGridView1.Columns(17).ReadOnly = True

            DataGridView1.Columns(18).Name = "carrier_shipping_status"
            DataGridView1.Columns(18).HeaderText = "EstatusPaqueteria"
            DataGridView1.Columns(18).DataPropertyName = "carrier_shipping_status"
            DataGridView1.Columns(18).Width = 70
            DataGridView1.Columns(18).ReadOnly = True

            DataGridView1.Columns(19).Name = "sale_order_detail_id"
            DataGridView1.Columns(19).HeaderText = "Linea"
            DataGridView1.Columns(19).DataPropertyName = "sale_order_detail_id"
            DataGridView1.Columns(19).Width = 70
            DataGridView1.Columns(19).ReadOnly = True
            DataGridView1.Columns(19).Visible = False

            DataGridView1.Columns(20).Name = "warehouse_name"
            DataGridView1.Columns(20).HeaderText = "Almacen"
            DataGridView1.Columns(20).DataPropertyName = "warehouse_name"
            DataGridView1.Columns(20).Width = 70
            DataGridView1.Columns(20).ReadOnly = True

            DataGridView1.Columns(21).Name = "customer_id"
            DataGridView1.Columns(21).HeaderText = "CustomerId"
            DataGridView1.Columns(21).DataPropertyName = "customer_id"
            DataGridView1.Columns(21).Width = 10
            DataGridView1.Columns(21).ReadOnly = True
            DataGridView1.Columns(21).Visible = False

            DataGridView1.Columns(22).Name = "shipping_recipient"
            DataGridView1.Columns(22).HeaderText = "ShippingRecipient"
            DataGridView1.Columns(22).DataPropertyName = "shipping_recipient"
            DataGridView1.Columns(22).Width = 10
            DataGridView1.Columns(22).ReadOnly = True
            DataGridView1.Columns(22).Visible = False

            DataGridView1.Columns(23).Name = "shipping_id_number"
            DataGridView1.Columns(23).HeaderText = "CartNo."
            DataGridView1.Columns(23).DataPropertyName = "shipping_id_number"
            DataGridView1.Columns(23).Width = 10
            DataGridView1.Columns(23).ReadOnly = True
            DataGridView1.Columns(23).Visible = True

            DataGridView1.Columns(24).Name = "codebar"
            DataGridView1.Columns(24).HeaderText = "Barcode"
            DataGridView1.Columns(24).DataPropertyName = "codebar"
            DataGridView1.Columns(24).Width = 10
            DataGridView1.Columns(24).ReadOnly = True
            DataGridView1.Columns(24).Visible = False

            DataGridView1.Columns(25).Name = "is_kit"
            DataGridView1.Columns(25).HeaderText = "is_kit"
            DataGridView1.Columns(25).DataPropertyName = "is_kit"
            DataGridView1.Columns(25).Width = 10
            DataGridView1.Columns(25).ReadOnly = True
            DataGridView1.Columns(25).Visible = False

            DataGridView1.Columns(26).Name = "sale_order_status_id"
            DataGridView1.Columns(26).HeaderText = "sale_order_status_id"
            DataGridView1.Columns(26).DataPropertyName = "sale_order_status_id"
            DataGridView1.Columns(26).Width = 10
            DataGridView1.Columns(26).ReadOnly = True
            DataGridView1.Columns(26).Visible = False

            DataGridView1.Columns(27).Name = "supplier_id"
            DataGridView1.Columns(27).HeaderText = "supplier_id"
            DataGridView1.Columns(27).DataPropertyName = "supplier_id"
            DataGridView1.Columns(27).Width = 10
            DataGridView1.Columns(27).ReadOnly = True
            DataGridView1.Columns(27).Visible = False

            DataGridView1.Columns(28).Name = "sale_order_type_name"
            DataGridView1.Columns(28).HeaderText = "TipoVenta"
            DataGridView1.Columns(28).DataPropertyName = "sale_order_type_name"
            DataGridView1.Columns(28).Width = 10
            DataGridView1.Columns(28).ReadOnly = True
            DataGridView1.Columns(28).Visible = False

            DataGridView1.Columns(29).Name = "product_avg_cost"
            DataGridView1.Columns(29).HeaderText = "product_avg_cost"
            DataGridView1.Columns(29).DataPropertyName = "product_avg_cost"
            DataGridView1.Columns(29).Width = 10
            DataGridView1.Columns(29).ReadOnly = True
            DataGridView1.Columns(29).Visible = False

            DataGridView1.Columns(30).Name = "multiguia_flag"
            DataGridView1.Columns(30).HeaderText = "Multiguia"
            DataGridView1.Columns(30).DataPropertyName = "multiguia_flag"
            DataGridView1.Columns(30).Width = 10
            DataGridView1.Columns(30).ReadOnly = True
            DataGridView1.Columns(30).Visible = True

            ' Binding comes after the columns are defined, so each column pulls its own field.
            ' Selected fields with no matching column, such as the cost and price fields, are not
            ' shown.
            DataGridView1.DataSource = ds_orders.Tables(0)

            MDIParent1.MDIMessage_lbl.Text = "..."

            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Ticks the chk cell on every grid row so that the export writes all of them.
    ''' </summary>
    Private Sub LinkSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkSelectAll.LinkClicked
        For idx As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(idx).Cells("chk").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Clears the chk cell on every row. The export then writes only the header line.
    ''' </summary>
    Private Sub LinkUnselectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkUnselectAll.LinkClicked
        For idx As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(idx).Cells("chk").Value = False
        Next
    End Sub

    ''' <summary>
    ''' Writes a header of column names and then one line per ticked row to a new file in a fixed
    ''' folder. The folder is created on demand and opened once writing is done.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim boot_now As Date = Date.Now
        Dim export_folder As String = "C:\MerchantExportCBT"
        If Not Directory.Exists(export_folder) Then
            Directory.CreateDirectory(export_folder)
        End If

        ' The name carries the padded date and time down to the millisecond, e.g.
        ' bitacora_ventas_20240314100507123.txt; CreateText overwrites an existing file.
        Dim createFile As IO.StreamWriter = File.CreateText(export_folder & "\bitacora_ventas_" & boot_now.ToString("yyyyMMddHHmmssfff") & ".txt")
        Dim DelimiterField As String = ";"
        ' num is the last column index. The delimiter therefore goes between columns but not after
        ' the last one.
        Dim num As Int32 = DataGridView1.Columns.Count - 1
        Dim dataTemp As String = ""
        Dim IsWriteHeader As Boolean = True
        Dim texr As String
        If IsWriteHeader Then
            ' The header uses each column's Name, including "chk", rather than its HeaderText,
            ' with semicolons removed.
            For K As Int32 = 0 To num
                dataTemp += Replace(DataGridView1.Columns(K).Name, DelimiterField, "") & IIf(K < num, DelimiterField, "")

            Next
            createFile.WriteLine(dataTemp)
        End If
        For j As Int32 = 0 To DataGridView1.Rows.Count - 1
            ' Column 0 is the chk box. Rows never ticked hold Nothing, which converts to False, so
            ' they are skipped along with unticked rows.
            If DataGridView1.Rows(j).Cells(0).Value Then
                dataTemp = ""
                For i As Integer = 0 To num
                    ' Null cells are written as NA. Other values lose semicolons, carriage returns
                    ' and line feeds, so each row stays on one line with a fixed field count.
                    ' Hidden columns and the tick column are written too.
                    If IsDBNull(DataGridView1.Rows(j).Cells(i).Value) Or IsNothing(DataGridView1.Rows(j).Cells(i).Value) Then
                        dataTemp += Replace("NA", DelimiterField, "") & IIf(i < num, DelimiterField, "")
                    Else
                        texr = DataGridView1.Rows(j).Cells(i).Value.ToString
                        texr = texr.Replace(Chr(13), "")
                        texr = texr.Replace(Chr(10), "")
                        dataTemp += Replace(texr, DelimiterField, "") & IIf(i < num, DelimiterField, "")
                    End If
                Next
                createFile.WriteLine(dataTemp)
            End If
        Next
        ' The writer is closed before the message and before the folder opens, so the file's
        ' contents are flushed by then.
        createFile.Close()
        MsgBox("Se exporto correctamente")
        ' Starting a process on a folder path opens the folder in the shell's file browser.
        Process.Start(export_folder)
    End Sub

    ''' <summary>
    ''' A double click on column 2 (sale order id) opens the detail dialog filled from that row. A
    ''' double click on column 11 (purchase order id) opens a purchase order page. Header clicks
    ''' have row index -1 and are ignored.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If e.ColumnIndex = 2 Then
            ' CurrentRow is used for every lookup, and after a double click it is the row of the
            ' clicked cell.
            Dim SelectedID As Integer = DataGridView1.CurrentRow.Cells("sale_order_id").Value
            SaleOrderDetailForm.SaleOrderDetailIdLBL.Text = DataGridView1.CurrentRow.Cells("sale_order_detail_id").Value
            SaleOrderDetailForm.CustomerIdLBL.Text = DataGridView1.CurrentRow.Cells("customer_id").Value
            SaleOrderDetailForm.ProductNameTxt.Text = DataGridView1.CurrentRow.Cells("product_name").Value
            SaleOrderDetailForm.SaleOrderStatusIdTxt.Text = DataGridView1.CurrentRow.Cells("sale_order_status_id").Value
            SaleOrderDetailForm.SaleOrderStatusNameTxt.Text = DataGridView1.CurrentRow.Cells("status_name").Value

            ' Fields that may be null get a fallback of NA, 0 or empty text. The rest are assigned
            ' directly and converted to text implicitly.
            If IsDBNull(DataGridView1.CurrentRow.Cells("shipping_recipient").Value) Then
                SaleOrderDetailForm.PaymentNameTxt.Text = "NA"
            Else
                SaleOrderDetailForm.PaymentNameTxt.Text = DataGridView1.CurrentRow.Cells("shipping_recipient").Value
            End If
            If IsDBNull(DataGridView1.CurrentRow.Cells("shipping_id_number").Value) Then
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = 0
            Else
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = DataGridView1.CurrentRow.Cells("shipping_id_number").Value
            End If

            SaleOrderDetailForm.ProductIdTXT.Text = DataGridView1.CurrentRow.Cells("product_id").Value
            SaleOrderDetailForm.SellerSkuTxt.Text = DataGridView1.CurrentRow.Cells("seller_sku").Value
            SaleOrderDetailForm.SupplierNameTxt.Text = DataGridView1.CurrentRow.Cells("supplier_name").Value
            SaleOrderDetailForm.QuantityTxt.Text = DataGridView1.CurrentRow.Cells("quantity").Value
            SaleOrderDetailForm.SupplierIdTxt.Text = DataGridView1.CurrentRow.Cells("supplier_id").Value
            ' The cost field is always set to 0 here and is not read from the row.
            SaleOrderDetailForm.CostTaxExcTxt.Text = 0

            If IsDBNull(DataGridView1.CurrentRow.Cells("product_avg_cost").Value) Then
                SaleOrderDetailForm.ProductAvgCostTxt.Text = "0"
            Else
                SaleOrderDetailForm.ProductAvgCostTxt.Text = DataGridView1.CurrentRow.Cells("product_avg_cost").Value
            End If

            If IsDBNull(DataGridView1.CurrentRow.Cells("reference_order_number").Value) Then
                SaleOrderDetailForm.ReferenceOrderTxt.Text = ""
            Else
                SaleOrderDetailForm.ReferenceOrderTxt.Text = DataGridView1.CurrentRow.Cells("reference_order_number").Value
            End If
            SaleOrderDetailForm.ChannelTxt.Text = DataGridView1.CurrentRow.Cells("customer_name").Value

            If IsDBNull(DataGridView1.CurrentRow.Cells("carrier_name").Value) Then
                SaleOrderDetailForm.CarrierTxt.Text = ""
            Else
                SaleOrderDetailForm.CarrierTxt.Text = DataGridView1.CurrentRow.Cells("carrier_name").Value
            End If

            If IsDBNull(DataGridView1.CurrentRow.Cells("tracking_number").Value) Then
                SaleOrderDetailForm.TrackingNumberTxt.Text = ""
            Else
                SaleOrderDetailForm.TrackingNumberTxt.Text = DataGridView1.CurrentRow.Cells("tracking_number").Value
            End If
            If IsDBNull(DataGridView1.CurrentRow.Cells("ml_shipping_status").Value) Then
                SaleOrderDetailForm.ShippingStatus.Text = ""
            Else
                SaleOrderDetailForm.ShippingStatus.Text = DataGridView1.CurrentRow.Cells("ml_shipping_status").Value
            End If

            ' The kit tab (TabPage2) is kept only when is_kit is neither null nor 0. Otherwise the
            ' tab is removed and isKitLBL is set to 0, and the dialog reads isKitLBL as the kit
            ' flag.
            If IsDBNull(DataGridView1.CurrentRow.Cells("is_kit").Value) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                SaleOrderDetailForm.isKitLBL.Text = 0

            Else
                If DataGridView1.CurrentRow.Cells("is_kit").Value = 0 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                    SaleOrderDetailForm.isKitLBL.Text = 0
                Else
                    SaleOrderDetailForm.isKitLBL.Text = 1
                End If
            End If

            ' The cart tab (TabPage3) is kept only when count_items is greater than 1. A null
            ' value, or a count of 1 or less, removes it and sets isCartLBL to 0.
            If IsDBNull(DataGridView1.CurrentRow.Cells("count_items").Value) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                SaleOrderDetailForm.isCartLBL.Text = 0
            Else
                If DataGridView1.CurrentRow.Cells("count_items").Value <= 1 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                    SaleOrderDetailForm.isCartLBL.Text = 0
                Else
                    SaleOrderDetailForm.isCartLBL.Text = 1
                End If



            End If
            ' The order id is set last. ShowDialog then blocks until the dialog is closed.
            SaleOrderDetailForm.SaleOrderIdTxt.Text = SelectedID
            SaleOrderDetailForm.ShowDialog()
        ElseIf e.ColumnIndex = 11 Then
            ' A null purchase order id does nothing. Otherwise the id is appended as a query
            ' parameter to the dashboard address, and the shell opens it, normally in the default
            ' browser.
            If IsDBNull(DataGridView1.CurrentRow.Cells("purchase_order_id").Value) Then
                Exit Sub
            Else
                Dim SelectedPO As Integer = DataGridView1.CurrentRow.Cells("purchase_order_id").Value
                Process.Start("https://www.dashboard.example/_dashboard/go/print_purchase_order.html?poid=" & SelectedPO)
            End If
        End If
    End Sub

    ''' <summary>
    ''' CellFormatting runs for each cell as it is drawn, so the colours of a row are set again
    ''' every time any of its cells is formatted.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' Columns(name) returns Nothing for a missing column, so cells are read only when the
        ' column exists. When a "timing" column exists, the row's DaysDiff cell turns red for
        ' "Vencida", yellow for "Por Vencer" and white otherwise. A null timing value leaves the
        ' colour untouched.
        If DataGridView1.Columns("timing") Is Nothing Then
            'if days is empty, do nothing.  otherwise we get a runtime error
        Else
            If IsDBNull(DataGridView1.Rows(e.RowIndex).Cells("timing").Value) Then
            Else
                Dim timing_state As String = DataGridView1.Rows(e.RowIndex).Cells("timing").Value

                If timing_state = "Vencida" Then
                    DataGridView1.Rows(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.Red
                ElseIf timing_state = "Por Vencer" Then
                    DataGridView1.Rows(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.Yellow

                Else
                    DataGridView1.Rows(e.RowIndex).Cells("DaysDiff").Style.BackColor = Color.White
                End If

            End If
        End If

        ' Rows whose is_kit is 1 get beige SKU and name cells, and other non-null values reset
        ' those cells to white. A null is_kit leaves the existing colours as they are.
        If DataGridView1.Columns("is_kit") Is Nothing Then
        Else
            If IsDBNull(DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value) Then
            Else
                Dim Selected_is_kit As Integer = DataGridView1.Rows(e.RowIndex).Cells("is_kit").Value
                If Selected_is_kit = 1 Then
                    DataGridView1.Rows(e.RowIndex).Cells("seller_sku").Style.BackColor = Color.Beige
                    DataGridView1.Rows(e.RowIndex).Cells("product_name").Style.BackColor = Color.Beige
                Else
                    DataGridView1.Rows(e.RowIndex).Cells("seller_sku").Style.BackColor = Color.White
                    DataGridView1.Rows(e.RowIndex).Cells("product_name").Style.BackColor = Color.White
                End If
            End If
        End If


    End Sub
End Class
