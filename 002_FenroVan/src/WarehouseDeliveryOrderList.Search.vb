Imports Telerik.WinControls.UI
Imports MerchantBLLWinForm.BLL
Imports MerchantBLLWinForm
Imports MySqlConnector

Partial Public Class WarehouseDeliveryOrderList
    Inherits RadForm
#Region "Search"


    'SEARCH 
    Sub _SearchWarehouseDeliveryOrderList()

        ' Show the wait cursor and let the message loop paint it before the query blocks the UI
        ' thread.
        System.Windows.Forms.Application.UseWaitCursor = True
        ' DoEvents dispatches every pending message, not only the repaint, so clicks or keystrokes
        ' already queued for this or other forms are handled here before the search code
        ' continues.
        System.Windows.Forms.Application.DoEvents()

        ' The dates are formatted as yyyy-MM-dd so that comparing them as strings follows calendar
        ' order, as the check below relies on, and so they can be placed straight into the SQL.
        Dim date1 As DateTime = Convert.ToDateTime(DateTimePicker1.Text)
        ' Both dates are parsed back from the pickers' displayed text with the current culture
        ' rather than read from Value, so the picker's display format must be one
        ' Convert.ToDateTime accepts; otherwise a FormatException is thrown out of this method
        ' here.
        Dim date2 As DateTime = Convert.ToDateTime(DateTimePicker2.Text)
        Dim dd1, dd2 As String
        ' Only the date part survives the format, so any time of day held by the pickers, such as
        ' the current time set at load, plays no part in the comparison or in the SQL bounds.
        dd1 = String.Format("{0:yyyy-MM-dd}", date1)
        dd2 = String.Format("{0:yyyy-MM-dd}", date2)
        ' ds receives the whole result set from ModelMain._GetDataSet, and record_count is read
        ' from its first table once the query has run.
        Dim ds As DataSet
        Dim record_count As Integer
        Dim cmd As MySqlCommand
        Dim order_type As Integer
        ' carrier_name holds the carrier list's value, which is the name text itself, because that
        ' list binds carrier_name as both its display and its value member.
        Dim search_word, search_word2, carrier_name As String
        ' Each of these four becomes a comma-joined list taken from the first column of the
        ' selected rows in one list box; an empty string means nothing was selected there, and the
        ' matching filter below is then left out.
        Dim customer, supplier, status, channelstatus As String

        ' Starting from an empty string, not Nothing, lets the Length check below work without a
        ' null reference when no customer is selected.
        customer = ""
            ' The first column of each selected item's bound row holds the id that goes into the
            ' IN list.
            For Each row In Me.CustomerIdLB.SelectedItems
            customer += row.Row.ItemArray(0) & ","
            Next
            ' Cut the trailing comma left by the loop, so "3,7," becomes "3,7".
            If customer.Length > 0 Then customer = customer.Substring(0, customer.Length - 1)

            ' Same pattern for suppliers: column 0 is supplier_id, and the placeholder row from
            ' the load handler contributes 0, so choosing only the placeholder gives "0" and no
            ' supplier filter.
            supplier = ""
            For Each row In Me.SupplierIdLB.SelectedItems
                supplier += row.Row.ItemArray(0) & ","
            Next
            If supplier.Length > 0 Then supplier = supplier.Substring(0, supplier.Length - 1)

            status = ""
            For Each row In Me.StatusIdLB.SelectedItems
                status += row.Row.ItemArray(0) & ","
            Next
            If status.Length > 0 Then status = status.Substring(0, status.Length - 1)

            ' This list is bound to a single-column table, so column 0 is the status name text
            ' itself rather than an id, and the names are wrapped in quotes instead of being
            ' joined with bare commas.
            channelstatus = ""
            For Each row In Me.ChannelStatusLB.SelectedItems
                channelstatus += row.Row.ItemArray(0) & "','"
            Next
            ' Each value is followed by "','" and the last two characters are cut, leaving a
            ' trailing quote. For example, A and B give "A','B','", which is cut to "A','B'". The
            ' filter below opens it with "('" to form ('A','B').
            If channelstatus.Length > 0 Then channelstatus = channelstatus.Substring(0, channelstatus.Length - 2)

            ' The selected value is converted from its string form to an Integer, so the combo box
            ' values must be numeric.
            order_type = OrderTypeCB.SelectedValue.ToString
            carrier_name = CarrierListLB.SelectedValue.ToString

            ' Used as typed, so spaces stay inside the comma-separated pieces: "12, 34" binds
            ' @search0 = "12" and @search1 = " 34" with its leading space kept.
            search_word = Me.SearchTxt.Text

            ' One command object collects every parameter and clause added below; nothing runs
            ' against the database until it is passed to ModelMain._GetDataSet near the end.
            cmd = New MySqlCommand

            ' Clear the previous results before the query runs, so old rows are not shown while it
            ' executes.
            DataGridView1.Columns.Clear()
            ' Dropping the data source is also needed for the ColumnCount assignment further down,
            ' since DataGridView throws InvalidOperationException when ColumnCount is set while a
            ' DataSource is set.
            DataGridView1.DataSource = Nothing
            ' Progress text on the MDI parent's status label. It is set back to "..." only after
            ' results are bound.
            FenroVan.MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

            ' Base query: one row per sale order line, joined to header, status, product,
            ' supplier, user, customer, order type and carrier. shipping_status reports the
            ' substatus when it is buffered or manufacturing. An empty header tracking number
            ' falls back to the newest shipping_label_info row. carrier_name chooses between
            ' header, label and carrier table by status and customer_id. flag_package_quantity is
            ' '1' only when package_quantity is nonzero and the line quantity exceeds it. The left
            ' join to stock moves of type 3 can return several rows for a single line.
            cmd.CommandText =
            "select `soh`.`sale_order_id`                                                                                                                   AS `sale_order_id`,
               `soh`.`count_items`                                                                                                                     AS `count_items`,
               `sos`.`status_name`                                                                                                                     AS `status_name`,
               (case
                    when (`soh`.`shipping_substatus` = 'buffered') then 'buffered'
                    when (`soh`.`shipping_substatus` = 'manufacturing') then 'manufacturing'
                    else `soh`.`shipping_status` end)                                                                                                  AS `shipping_status`,
               `soh`.`shipping_substatus`                                                                                                              AS `shipping_substatus`,
               `soh`.`reference_order_number`                                                                                                          AS `reference_order_number`,
               `sod`.`product_id`                                                                                                                      AS `product_id`,
               `p`.`seller_sku`                                                                                                                        AS `seller_sku`,
               replace(`p`.`product_name`, '\r\n', '')                                                                                                 AS `product_name`,
               `p`.`supplier_id`                                                                                                                       AS `supplier_id`,
               `s`.`supplier_name`                                                                                                                     AS `supplier_name`,
               `sod`.`quantity`                                                                                                                        AS `quantity`,
               `sod`.`flag`                                                                                                                            AS `purchase_order_id`,
               `sod`.`unit_price_tax_inc`                                                                                                              AS `unit_price_tax_inc`,
               `soh`.`user_id`                                                                                                                         AS `user_id`,
               `soh`.`carrier_shipping_status`                                                                                                         AS `carrier_shipping_status`,
               `u`.`user_name`                                                                                                                         AS `user_name`,
               `sod`.`date_add`                                                                                                                        AS `date_add`,
               `soh`.`customer_id`                                                                                                                     AS `customer_id`,
               `soh`.`multiguia_flag`                                                                                                                  AS `multiguia_flag`,
               `c`.`customer_name`                                                                                                                     AS `customer_name`,
               if(((length(`soh`.`tracking_number`) <= 0) or isnull(`soh`.`tracking_number`)), convert((select `s`.`tracking_number`
                                                                                                        from `shipping_label_info` `s`
                                                                                                        where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                                        order by `s`.`date_created` desc
                                                                                                        limit 1) using utf8),
                  `soh`.`tracking_number`)                                                                                                             AS `tracking_number`,
               (select `sw`.`tracking_number`
                from `sale_order_warranty` `sw`
                where `sw`.`sale_order_id` = `soh`.`sale_order_id`
                order by `sw`.`date_created` desc
                limit 1)                                                                                                                               AS `warranty_tracking_number`,
               `sod`.`sale_order_detail_id`                                                                                                            AS `sale_order_detail_id`,
               `soh`.`shipping_recipient`                                                                                                              AS `shipping_recipient`,
               `soh`.`shipping_state`                                                                                                                  AS `shipping_state`,
               `soh`.`shipping_neighborhood`                                                                                                           AS `shipping_neighborhood`,
               `soh`.`shipping_address1`                                                                                                               AS `shipping_address1`,
               `soh`.`shipping_address2`                                                                                                               AS `shipping_address2`,
               `soh`.`shipping_city`                                                                                                                   AS `shipping_city`,
               `soh`.`shipping_phone`                                                                                                                  AS `shipping_phone`,
               `soh`.`shipping_zipcode`                                                                                                                AS `shipping_zipcode`,
               `soh`.`shipping_id_number`                                                                                                              AS `shipping_id_number`,
               `soh`.`comments`                                                                                                                        AS `comments`,
               `p`.`codebar`                                                                                                                           AS `codebar`,
               `p`.`cost_tax_inc`                                                                                                                      AS `cost_tax_inc`,
               `p`.`cost_tax_exc`                                                                                                                      AS `cost_tax_exc`,
               `p`.`is_kit`                                                                                                                            AS `is_kit`,
               `p`.`package_quantity`                                                                                                                  AS `package_quantity`,
               if((`p`.`package_quantity` <> 0), if((`sod`.`quantity` > `p`.`package_quantity`), '1', '0'),
                  '0')                                                                                                                                 AS `flag_package_quantity`,
               `soh`.`mediation_status`                                                                                                                AS `mediation_status`,
               `sod`.`sale_order_status_id`                                                                                                            AS `sale_order_status_id`,
               `soh`.`sale_order_type_id`                                                                                                              AS `sale_order_type_id`,
               `soh`.`location_id_kit`                                                                                                                 AS `location_id_kit`,
               `sot`.`order_sale_name`                                                                                                                 AS `sale_order_type_name`,
               
               w.warehouse_name                                                                                                                        AS `warehouse_name`,
               `w`.`warehouse_type_id`                                                                                                                 AS `warehouse_type_id`,
               `w`.`location_id`                                                                                                                       AS `location_id`,
               `w`.`location_name`                                                                                                                     AS `location_name`,
               `w`.`location_type_id`                                                                                                                  AS `location_type_id`,
               `sod`.`product_avg_cost`                                                                                                                AS `product_avg_cost`,
               (case
                    when ((`soh`.`shipment_provider` = '') or isnull(`soh`.`shipment_provider`)) then convert((select `s`.`carrier_name`
                                                                                                               from `shipping_label_info` `s`
                                                                                                               where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                                               order by `s`.`date_created` desc
                                                                                                               limit 1) using utf8)
                    when (`sod`.`sale_order_status_id` in (6, 8, 2) and `soh`.`customer_id` <> 81) then convert(
                            if((`soh`.`shipment_provider` = 'custom'), convert((select `s`.`carrier_name`
                                                                                from `shipping_label_info` `s`
                                                                                where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                order by `s`.`date_created` desc
                                                                                limit 1) using utf8), `soh`.`shipment_provider`) using utf8)
                    else (case
                              when ((`soh`.`customer_id` = 23) or (`soh`.`customer_id` = 80) or (`soh`.`customer_id` = 27) or (`soh`.`customer_id` = 53))
                                  then `soh`.`shipment_provider`
                              when (`soh`.`customer_id` = 81) then `carrier`.`carrier_name`
                              else `carrier`.`carrier_name` end) end)                                                                      AS `carrier_name`,
               (select `y`.`status_name`
                from (`purchase_order_detail` `x`
                         join `purchase_order_status` `y` on ((`x`.`purchase_order_status_id` = `y`.`purchase_order_status_id`)))
                where ((`x`.`purchase_order_id` = `sod`.`flag`) and (`x`.`product_id` = `sod`.`product_id`)))                                          AS `purchase_line_status_id`,
               `p`.`weight`                                                                                                                            AS `weight`,
               `p`.`height`                                                                                                                            AS `height`,
               `p`.`width`                                                                                                                             AS `width`,
               `p`.`length`                                                                                                                            AS `length`,
               `soh`.`pack_id`                                                                                                                         AS `pack_id`,
               '0'                                                                                                                                     AS `shipping_amount`,
               (
		                                    SELECT
			                                    sum(`pi_x5`.`quantity`)
		                                    FROM
			                                    `mu_v_product_to_location` `pi_x5`
		                                    WHERE
					                                    `pi_x5`.`product_id` = sod.`product_id`
				                                    AND `pi_x5`.`location_type_id` = 1 -- ´almacen RFE (CTI)'
	                                    ) AS `qty_available_rfe`,        


                                    CASE WHEN soh.customer_id = 27 THEN
                                        (SELECT count(*) FROM sale_order_header as y1 WHERE y1.shipping_id_number = soh.shipping_id_number AND y1.shipping_id_number <> '' AND y1.date_add>='2019-03-15')
                                    ELSE
                                        soh.count_items
                                    END AS `count_items_2`,
    sod.combination,
    soh.carrier_date_tracking AS carrier_date_tracking
        from `sale_order_detail` `sod` left join `sale_order_header` `soh` on `soh`.`sale_order_id` = `sod`.`sale_order_id` left join `sale_order_status` `sos` on `sod`.`sale_order_status_id` = `sos`.`sale_order_status_id` left join `product` `p` on `sod`.`product_id` = `p`.`product_id` left join `supplier` `s` on `p`.`supplier_id` = `s`.`supplier_id` left join `user` `u` on `soh`.`user_id` = `u`.`user_id` left join `customer` `c` on `soh`.`customer_id` = `c`.`customer_id` left join `sale_order_type` `sot` on `soh`.`sale_order_type_id` = `sot`.`sale_order_type_id` left join `carrier` on `soh`.`carrier_id` = `carrier`.`carrier_id`
                 left join (SELECT
	                            a.id,
	                            b.warehouse_id,
	                            b.location_name,
	                            a.product_id,
	                            a.source_location_id as 'location_id',
	                            a.move_type_id,
	                            a.source,
	                            a.quantity,
	                            c.warehouse_type_id,
                                b.location_type_id,
                                c.warehouse_name
                            FROM
	                            stock_move AS a
	                            INNER JOIN location AS b ON a.source_location_id = b.location_id
	                            INNER JOIN warehouse AS c ON b.warehouse_id = c.warehouse_id 
                            WHERE
	                            a.move_type_id = 3) as `w` ON (sod.sale_order_id = w.source)
        where 1=1 "

            ' Split the search text on commas and bind each piece as its own parameter, @search0,
            ' @search1 and so on. For example, "123,ABC" binds @search0 = "123" and @search1 =
            ' "ABC", and search_word2 becomes "@search0,@search1" for the IN lists. The parameters
            ' are bound even when the search clause below is not added.
            Dim search_params As New List(Of String)
            ' Splitting an empty text still yields one empty piece, so @search0 is bound to "" on
            ' every search, even when the search box is blank.
            Dim search_parts() As String = search_word.Split(","c)
            For i As Integer = 0 To search_parts.Length - 1
                ' Each piece is bound as a string parameter; the IN lists compare these strings
                ' with id and number columns, which leaves any conversion to MySQL.
                cmd.Parameters.AddWithValue("@search" & i, search_parts(i))
                ' The names collected here are exactly the placeholders that the IN lists below
                ' reference, so the numbering in this loop and the names in search_word2 must stay
                ' in step.
                search_params.Add("@search" & i)
            Next
            search_word2 = String.Join(",", search_params)

            ' Search text of three characters or fewer is ignored entirely. The LIKE patterns use
            ' the whole text, commas included, while the IN lists use the split pieces.
            If Len(search_word) > 3 Then
                ' The whole text is wrapped in % wildcards, so "ABCD" becomes "%ABCD%" and matches
                ' anywhere in the field; a % or _ typed by the user also acts as a LIKE wildcard.
                cmd.Parameters.AddWithValue("@search_like", "%" & search_word & "%")
                ' A line matches when any one test holds: its order id, a label tracking number,
                ' sod.flag (shown as purchase_order_id) or the reference number equals a piece, or
                ' the seller SKU, product name, header or warranty tracking number, shipping id
                ' number, recipient or pack id contains the text.
                cmd.CommandText += (" AND (sod.sale_order_id in (" & search_word2 & ") OR sod.sale_order_id IN (SELECT sale_order_id FROM shipping_label_info WHERE tracking_number IN (" & search_word2 & ")) OR sod.flag in (" & search_word2 & ") OR soh.reference_order_number in (" & search_word2 & ") OR p.seller_sku like @search_like OR p.product_name like @search_like OR soh.tracking_number like @search_like OR soh.sale_order_id IN (select sale_order_id from sale_order_warranty `sw` where `sw`.`sale_order_id` = `soh`.`sale_order_id` AND `sw`.`tracking_number` LIKE @search_like)  OR soh.shipping_id_number like @search_like OR soh.shipping_recipient like @search_like OR soh.pack_id LIKE @search_like )")
            End If
            ' A lone "0" selection means every customer. If "0" is selected together with other
            ' ids, it is passed into the IN list like any other id.
            If Len(customer) > 0 And Not customer = "0" Then
                ' soh is left-joined, so a detail line with no header row has a NULL customer_id,
                ' and NULL IN (...) is not true; such lines drop out once this filter is added.
                cmd.CommandText += (" AND soh.customer_id in (" & customer & ")")
            End If
            ' Same rule as customers: a lone "0" applies no supplier filter.
            If Len(supplier) > 0 And Not supplier = "0" Then
                ' supplier_id comes from the product, not the order; lines whose product row is
                ' missing have NULL here and are excluded by this filter.
                cmd.CommandText += (" AND p.supplier_id in (" & supplier & ")")
            End If
            ' Same rule: a lone "0" applies no status filter.
            If Len(status) > 0 And Not status = "0" Then
                ' This filters on the line status in sale_order_detail, the same status shown in
                ' the EstatusMerchant column, not on any status kept on the header.
                cmd.CommandText += (" AND sod.sale_order_status_id in (" & status & ")")
            End If
            ' Order type 0 means every type. Any other value is matched exactly.
            If Not order_type = 0 Then
                ' order_type is an Integer, so concatenation turns it into digits; for example
                ' type 2 appends " AND soh.sale_order_type_id = 2".
                cmd.CommandText += (" AND soh.sale_order_type_id = " & order_type)
            End If
            If Len(channelstatus) > 0 And Not channelstatus = "0" Then
                If Not channelstatus = "--Todos--'" Then
                    ' This CASE repeats the shipping_status expression from the select list
                    ' because MySQL does not let a WHERE clause refer to a select alias. Both
                    ' copies must be kept identical, or the filter will disagree with the column
                    ' shown.
                    cmd.CommandText += (" AND (case when (`soh`.`shipping_substatus` = 'buffered') then 'buffered' when (`soh`.`shipping_substatus` = 'manufacturing') then 'manufacturing'                 else `soh`.`shipping_status` end) IN ('" & channelstatus & ") ")
                End If
            End If

            ' This is the exact placeholder text from the load handler's carrier query; any other
            ' selection adds a filter on the resolved carrier name.
            If Not carrier_name = "--Todos--" Then
                ' The % on both sides makes this a contains match against the resolved name, not
                ' equality, so one selected name also matches longer names that include it.
                cmd.Parameters.AddWithValue("@carrier_name", "%" & carrier_name & "%")
                ' This CASE must stay identical to the carrier_name expression in the select list,
                ' for the same reason as the shipping status CASE above: the WHERE clause cannot
                ' use the alias.
                cmd.CommandText += (" AND (case when ((`soh`.`shipment_provider` = '') or isnull(`soh`.`shipment_provider`)) then convert((select `s`.`carrier_name` from `shipping_label_info` `s` where (`s`.`sale_order_id` = `soh`.`sale_order_id`) order by `s`.`date_created` desc limit 1) using utf8) when (`sod`.`sale_order_status_id` in (6, 8, 2) and `soh`.`customer_id` <> 81) then convert(if((`soh`.`shipment_provider` = 'custom'), convert((select `s`.`carrier_name` from `shipping_label_info` `s` where (`s`.`sale_order_id` = `soh`.`sale_order_id`) order by `s`.`date_created` desc limit 1) using utf8), `soh`.`shipment_provider`) using utf8) else (case when ((`soh`.`customer_id` = 23) or (`soh`.`customer_id` = 80) or (`soh`.`customer_id` = 27) or (`soh`.`customer_id` = 53)) then `soh`.`shipment_provider` when (`soh`.`customer_id` = 81) then `carrier`.`carrier_name` else `carrier`.`carrier_name` end) end) like @carrier_name")
            End If

            ' Stock filter on the summed quantity in the listed warehouses and location types. SQL
            ' SUM over no rows is NULL, so products with no matching rows fail both "> 0" and "<=
            ' 0" and are dropped by either option. When neither radio button is checked, no stock
            ' filter is applied.
            If Inventory1RB.IsChecked = True Then
                ' Keeps lines whose product has a positive total in mu_v_product_to_location,
                ' counting only warehouse type 1, location types 1 and 6, and the three listed
                ' warehouses.
                cmd.CommandText += " AND ((SELECT
			        sum(`pi_x6`.`quantity`)
		        FROM
			        `mu_v_product_to_location` `pi_x6`
		        WHERE
					        `pi_x6`.`warehouse_type_id` = 1
				        AND 
					        `pi_x6`.`location_type_id` IN (1, 6)
				        AND 
					        `pi_x6`.`warehouse_id` IN (28, 11,34)
				        AND 
					        `pi_x6`.`product_id` = `p`.`product_id`
			        ) > 0)"
            Else
                ' Reached only when the first option is not checked, so if both were ever checked
                ' only the positive-stock filter would apply.
                If Inventory0RB.IsChecked = True Then
                    cmd.CommandText += " AND ((SELECT
			        sum(`pi_x6`.`quantity`)
		        FROM
			        `mu_v_product_to_location` `pi_x6`
		        WHERE
					        `pi_x6`.`warehouse_type_id` = 1
				        AND 
					        `pi_x6`.`location_type_id` IN (1, 6)
				        AND 
					        `pi_x6`.`warehouse_id` IN (28, 11,34)
				        AND 
					        `pi_x6`.`product_id` = `p`.`product_id`
			        ) <=0 )"
                End If
            End If

            ' Keep only lines whose product is marked as a kit.
            If isKitCHK.IsChecked = True Then
                cmd.CommandText += " AND p.is_kit = 1"
            End If

        ' This tests the header's own count_items, while the #Items column shows count_items_2;
        ' for customer_id 27 the shown number can therefore differ from the value tested here.
        If isCartCHK.IsChecked = True Then
            ' Keep only orders whose header counts more than one item.
            cmd.CommandText += " AND soh.count_items > 1"
        End If

        ' The date check runs only after the query text is built, and before anything is executed.
        ' On a reversed range, both pickers reset to today and the method returns without
        ' querying. The grid was already cleared above, so it stays empty.
        If chb_FilterByDate.Checked Then
            ' Strings in the yyyy-MM-dd layout compare character by character in the same order as
            ' the days they name; equal strings pass this check and are handled as a single day
            ' below.
            If dd1 > dd2 Then
                ' Today carries a midnight time, so after a reset both pickers show the same day,
                ' and the next search with the box checked takes the single-day path.
                DateTimePicker1.Value = Today
                DateTimePicker2.Value = Today
                ' The wait cursor and the status label were switched on earlier in this method, so
                ' they are reset here by hand before the early return.
                System.Windows.Forms.Application.UseWaitCursor = False
                FenroVan.MDIParent1.MDIMessage_lbl.Text = "..."
                Telerik.WinControls.RadMessageBox.Show("La fecha final debe ser posterior a la inicial.", "Fecha incorrecta", Windows.Forms.MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Error)
                Exit Sub

            End If
        Else
            ' "0" marks "no date filter" for the test below.
            dd1 = "0"
            dd2 = "0"
        End If

            ' Either both values are "0" or both hold real dates, so this test only separates the
            ' checked date box from the unchecked one.
            If dd1 <> "0" And dd2 <> "0" Then
                ' A single day is matched with LIKE on the date text, so every time within that
                ' day matches. A BETWEEN with equal date-only bounds would match only midnight.
                If dd1 = dd2 Then
                    cmd.CommandText = cmd.CommandText & " AND sod.date_add like '%" & dd1 & "%'"
                Else
                    ' The upper bound is the day after dd2, exclusive, so the whole end day is
                    ' included: for example dd1 on day 10 and dd2 on day 12 cover lines from the
                    ' start of day 10 up to, but not including, day 13.
                    cmd.CommandText = cmd.CommandText & " AND sod.date_add >= '" & dd1 & "' AND sod.date_add < DATE_ADD('" & dd2 & "', INTERVAL 1 DAY)"
                End If
            Else
                ' Without a date filter, results are limited to lines added in the last two
                ' months, counted from the server's current date.
                cmd.CommandText = cmd.CommandText & " AND sod.date_add >= DATE_SUB(CURDATE(), INTERVAL 2 MONTH)"
            End If

            ' This product is always excluded, whatever the other filters are.
            cmd.CommandText = cmd.CommandText & " AND p.product_id <> 30100"

            ' Newest lines first.
            cmd.CommandText = cmd.CommandText & " ORDER BY sod.date_add DESC"

            ' The finished command runs here; only the first table of the returned DataSet is read
            ' afterwards, both for the count and for binding.
            ds = ModelMain._GetDataSet(cmd, "ds_orderlist")

            ' This counts result rows, meaning order lines and any extra rows from the stock-move
            ' join, not distinct orders. For example, one order with three lines counts 3.
            record_count = ds.Tables(0).Rows.Count

            ' The wait cursor is turned off before either the message or the grid update, so the
            ' no-results dialog does not show a busy cursor.
            System.Windows.Forms.Application.UseWaitCursor = False

            ' No rows: report zero and leave the grid empty.
            If Not record_count > 0 Then
                ' On this path no columns are created and the chk column is not inserted, so the
                ' grid stays as it was cleared above.
                GroupBox2.Text = "Resultado: 0"
                MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Else

                ' For example, 42 rows show "Resultado: 42 registros"; the zero case above uses a
                ' shorter text without the word registros.
                GroupBox2.Text = "Resultado: " & record_count & " registros"

                ' Turn off automatic columns so only the columns configured below appear.
                ' ColumnCount 38 creates text columns 0 to 37. Inserting the check column at index
                ' 0 shifts them to 1 to 38, which is why the setup below runs from Columns(1) to
                ' Columns(38).
                DataGridView1.AutoGenerateColumns = False
                DataGridView1.ColumnCount = 38

                ' Unbound check column for marking rows. Its name "chk" is how it is identified,
                ' since no data property feeds it.
                Dim checkColumn As New System.Windows.Forms.DataGridViewCheckBoxColumn()
                checkColumn.HeaderText = ""
                checkColumn.Width = 26
                checkColumn.Name = "chk"
                DataGridView1.Columns.Insert(0, checkColumn)

                With DataGridView1.Columns(1)
                    .Name = "count_items"
                    .HeaderText = "#Items"
                    ' This column shows count_items_2 under the name count_items. For customer_id
                    ' 27, count_items_2 is the number of headers that share the same non-empty
                    ' shipping_id_number. For other customers, it is the header's count_items.
                    .DataPropertyName = "count_items_2"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = True
                End With
                ' From here on each column's Name matches its field alias, so a cell can be looked
                ' up by the same name as the query field; the first column is the exception, named
                ' count_items but bound to count_items_2.
                With DataGridView1.Columns(2)
                    .Name = "sale_order_id"
                    .HeaderText = "#SO_iD"
                    .DataPropertyName = "sale_order_id"
                    .Width = 60
                    .ReadOnly = True
                End With
                ' status_name comes from joining sale_order_status on the line's status id, so
                ' lines of one order can show different statuses.
                With DataGridView1.Columns(3)
                    .Name = "status_name"
                    .HeaderText = "EstatusMerchant"
                    .DataPropertyName = "status_name"
                    .ReadOnly = True
                    .Width = 50
                End With
                ' Shows the derived shipping status, where a buffered or manufacturing substatus
                ' replaces the header's shipping_status; the channel status filter tests this same
                ' expression.
                With DataGridView1.Columns(4)
                    .Name = "shipping_status"
                    .HeaderText = "EstatusCanal"
                    .DataPropertyName = "shipping_status"
                    .ReadOnly = True
                    .Width = 50
                End With
                With DataGridView1.Columns(5)
                    .Name = "reference_order_number"
                    .HeaderText = "OrdenCanal"
                    .DataPropertyName = "reference_order_number"
                    .Width = 70
                    .ReadOnly = True
                End With
                ' The header text SKU sits over product_id, the internal product number; the
                ' seller's own SKU is in the next column.
                With DataGridView1.Columns(6)
                    .Name = "product_id"
                    .HeaderText = "SKU"
                    .DataPropertyName = "product_id"
                    .Width = 50
                    .ReadOnly = True
                End With
                ' No Width is set, so the column keeps the grid's default width; AutoSizeMode None
                ' stops automatic resizing, and Resizable lets the user drag its edge.
                With DataGridView1.Columns(7)
                    .Name = "seller_sku"
                    .HeaderText = "SellerSku"
                    .DataPropertyName = "seller_sku"
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Resizable = DataGridViewTriState.True
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(8)
                    .Name = "product_name"
                    .HeaderText = "Item"
                    .DataPropertyName = "product_name"
                    .ReadOnly = True
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Resizable = DataGridViewTriState.True
                End With
                With DataGridView1.Columns(9)
                    .Name = "supplier_name"
                    .HeaderText = "Proveedor"
                    .DataPropertyName = "supplier_name"
                    .ReadOnly = True
                    .AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    .Resizable = DataGridViewTriState.True
                End With
                With DataGridView1.Columns(10)
                    .Name = "quantity"
                    .HeaderText = "Cant"
                    .DataPropertyName = "quantity"
                    .Width = 30
                    .ReadOnly = True
                End With
                ' Sums stock across every location of location type 1 with no warehouse limit, so
                ' it can differ from the total used by the stock radio buttons, which also counts
                ' location type 6 and only three warehouses.
                With DataGridView1.Columns(11)
                    .Name = "qty_available_rfe"
                    .HeaderText = "InvRFE"
                    .DataPropertyName = "qty_available_rfe"
                    .Width = 30
                    .ReadOnly = True
                    .Visible = True
                End With
                With DataGridView1.Columns(12)
                    .Name = "user_name"
                    .HeaderText = "Usuario"
                    .DataPropertyName = "user_name"
                    .Width = 70
                    .ReadOnly = True
                End With
                ' This is the line's date_add from sale_order_detail, the same value that the date
                ' filter and the ORDER BY use.
                With DataGridView1.Columns(13)
                    .Name = "date_add"
                    .HeaderText = "FechaCreacion"
                    .DataPropertyName = "date_add"
                    .Width = 70
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(14)
                    .Name = "mediation_status"
                    .HeaderText = "EstatusMediacion"
                    .DataPropertyName = "mediation_status"
                    .Width = 70
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(15)
                    .Name = "customer_name"
                    .HeaderText = "Cliente"
                    .DataPropertyName = "customer_name"
                    .Width = 70
                    .ReadOnly = True

                End With
                ' Shows the resolved carrier from the CASE in the query, which picks between the
                ' latest label, the header's shipment_provider and the carrier table depending on
                ' the line status and customer_id.
                With DataGridView1.Columns(16)
                    .Name = "carrier_name"
                    .HeaderText = "Paqueteria"
                    .DataPropertyName = "carrier_name"
                    .Width = 70
                    .ReadOnly = True
                End With
                ' Falls back to the newest shipping_label_info tracking number when the header's
                ' own value is empty or NULL; the warranty tracking number is fetched by the query
                ' but has no column.
                With DataGridView1.Columns(17)
                    .Name = "tracking_number"
                    .HeaderText = "TrackingNumber"
                    .DataPropertyName = "tracking_number"
                    .Width = 70
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(18)
                    .Name = "carrier_shipping_status"
                    .HeaderText = "EstatusPaqueteria"
                    .DataPropertyName = "carrier_shipping_status"
                    .Width = 70
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(19)
                    .Name = "carrier_date_tracking"
                    .HeaderText = "Fecha estatus paqueteria"
                    .DataPropertyName = "carrier_date_tracking"
                    .Width = 70
                    .ReadOnly = True
                End With
                ' Hidden columns are still bound, so their values stay readable from each grid row
                ' even though the user does not see them.
                With DataGridView1.Columns(20)
                    .Name = "sale_order_detail_id"
                    .HeaderText = "Linea"
                    .DataPropertyName = "sale_order_detail_id"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                ' Comes from the type 3 stock-move join; a line with no such move shows an empty
                ' cell, and a line with several moves appears once per move.
                With DataGridView1.Columns(21)
                    .Name = "warehouse_name"
                    .HeaderText = "Almacen"
                    .DataPropertyName = "warehouse_name"
                    .Width = 70
                    .ReadOnly = True
                End With
                With DataGridView1.Columns(22)
                    .Name = "customer_id"
                    .HeaderText = "customerid"
                    .DataPropertyName = "customer_id"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(23)
                    .Name = "shipping_recipient"
                    .HeaderText = "ShippingRecipient"
                    .DataPropertyName = "shipping_recipient"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = False
                End With
                ' Shown under the header CartNo.; for customer_id 27 the #Items column counts the
                ' headers that share this value.
                With DataGridView1.Columns(24)
                    .Name = "shipping_id_number"
                    .HeaderText = "CartNo."
                    .DataPropertyName = "shipping_id_number"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = True
                End With
                With DataGridView1.Columns(25)
                    .Name = "codebar"
                    .HeaderText = "Barcode"
                    .DataPropertyName = "codebar"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(26)
                    .Name = "is_kit"
                    .HeaderText = "is_kit"
                    .DataPropertyName = "is_kit"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(27)
                    .Name = "sale_order_status_id"
                    .HeaderText = "sale_order_status_id"
                    .DataPropertyName = "sale_order_status_id"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(28)
                    .Name = "supplier_id"
                    .HeaderText = "supplier_id"
                    .DataPropertyName = "supplier_id"
                    .Width = 10
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(29)
                    .Name = "warehouse_type_id"
                    .HeaderText = "warehouse_type_id"
                    .DataPropertyName = "warehouse_type_id"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(30)
                    .Name = "location_id"
                    .HeaderText = "location_id"
                    .DataPropertyName = "location_id"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(31)
                    .Name = "location_id_kit"
                    .HeaderText = "location_id_kit"
                    .DataPropertyName = "location_id_kit"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(32)
                    .Name = "cost_tax_inc"
                    .HeaderText = "cost_tax_inc"
                    .DataPropertyName = "cost_tax_inc"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(33)
                    .Name = "cost_tax_exc"
                    .HeaderText = "cost_tax_exc"
                    .DataPropertyName = "cost_tax_exc"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                ' Name of the stock move's source location, from the same join as warehouse_name,
                ' so it is blank or repeated in the same cases.
                With DataGridView1.Columns(34)
                    .Name = "location_name"
                    .HeaderText = "Ubicacion"
                    .DataPropertyName = "location_name"
                    .Width = 70
                    .ReadOnly = True
                End With
                ' A nonzero value here that is smaller than the line's Cant is what sets
                ' flag_package_quantity to '1' in the hidden column below.
                With DataGridView1.Columns(35)
                    .Name = "package_quantity"
                    .HeaderText = "CantxEmpaque"
                    .DataPropertyName = "package_quantity"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = True
                End With
                ' Holds '1' when package_quantity is nonzero and the line quantity exceeds it,
                ' otherwise '0'; the query returns it as text, not as a number.
                With DataGridView1.Columns(36)
                    .Name = "flag_package_quantity"
                    .HeaderText = "flag_package_quantity"
                    .DataPropertyName = "flag_package_quantity"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                With DataGridView1.Columns(37)
                    .Name = "combination"
                    .HeaderText = "combination"
                    .DataPropertyName = "combination"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With
                ' Index 38 is the last column: the 38 columns from ColumnCount plus the inserted
                ' check column give indexes 0 to 38. Query fields with no column here, such as
                ' weight or warranty_tracking_number, stay in the table but are not displayed.
                With DataGridView1.Columns(38)
                    .Name = "sale_order_type_id"
                    .HeaderText = "sale_order_type_id"
                    .DataPropertyName = "sale_order_type_id"
                    .Width = 70
                    .ReadOnly = True
                    .Visible = False
                End With

                    ' Bind after all columns are configured, so each column fills from the field
                    ' named in its DataPropertyName.
                    DataGridView1.DataSource = ds.Tables(0)

                    FenroVan.MDIParent1.MDIMessage_lbl.Text = "..."

            End If

        End Sub
#End Region 'Search
End Class
