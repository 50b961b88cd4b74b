Imports Telerik.WinControls.UI
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Telerik.WinControls

Partial Public Class WarehouseDeliveryOrderListByWarehouse
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Builds the order-line query from the form filters, runs it and binds the result to
    ''' DataGridView1. Only the search text and carrier go in as parameters; every other filter is
    ''' appended as text.
    ''' </summary>
    Sub _SearchWarehouseDeliveryOrderList()
        ' count_i holds the row count of the first returned table. It decides whether the method
        ' stops with the empty-result message or goes on to build and bind the grid columns.
        Dim count_i As Integer
        Dim warehouse_id As Integer
        Dim query_search As String
        ' ds2 holds the query result. Only its first table is read, both for the row count and as
        ' the grid's data source.
        Dim ds2 As DataSet
        ' value ends up as comma-separated customer ids, pasted into an IN list later, or empty
        ' when no customer is selected.
        Dim value As String
        Dim value_setstatus As String
        ' value_setstatus_channel ends up as already-quoted status names joined by "','", missing
        ' only the opening quote and closing parenthesis that the channel filter adds around it.
        Dim value_setstatus_channel As String
        Dim carrierid As String
        Dim date1 As Date
        Dim date2 As Date
        ' auxFilterDate_init and auxFilterDate_fin hold either a yyyy-MM-dd string from the
        ' pickers or the text "0" once the date checkbox is found unchecked. The later date filter
        ' branches on which of the two they hold.
        Dim auxFilterDate_init As String
        Dim auxFilterDate_fin As String

        ' Convert.ToDateTime parses the picker's Text with the current culture and throws
        ' FormatException if the text cannot be read as a date. This parse runs even when the date
        ' filter is off, because the checkbox is only checked further down.
        date1 = Convert.ToDateTime(Me.DateTimePicker1.Text)
        ' The zero-padded yyyy-MM-dd form makes string order match date order. The start-after-end
        ' check relies on that when it compares the two strings. The same string is also pasted
        ' straight into the SQL date literals.
        auxFilterDate_init = String.Format("{0:yyyy-MM-dd}", date1)

        ' The end date is parsed and formatted the same way as the start date, so the two strings
        ' can be compared with each other and embedded alike.
        date2 = Convert.ToDateTime(Me.DateTimePicker2.Text)
        auxFilterDate_fin = String.Format("{0:yyyy-MM-dd}", date2)

        ' Builds "id1,id2," and the next line drops the trailing comma. With no customer selected
        ' the aggregate is empty and value stays empty, so no customer filter is
        ' applied.
        Dim aggregate = CustomerIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems.Item("customer_id") & ","))
        value = aggregate.Substring(0, Math.Max(aggregate.Length - 1, 0))

        ' The status list follows the same pattern as the customer list: selected ids joined by
        ' commas, trailing comma removed, empty when nothing is selected. Ids 6 and 7 give "6,7",
        ' which goes into an IN list below.
        Dim aggregate_setstatus = StatusIdLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems.Item("sale_order_status_id") & ","))
        value_setstatus = aggregate_setstatus.Substring(0, Math.Max(aggregate_setstatus.Length - 1, 0))

        ' Each status name is followed by "','" so the pieces are already quoted for a SQL list.
        ' Selecting A and B gives "A','B','", and cutting the last two characters leaves "A','B'".
        ' The filter below then adds "('" in front and ")" after, giving ('A','B'). With nothing
        ' selected, Math.Max keeps the cut at zero and the value stays empty.
        Dim aggregate_setstatus_channel = ChannelStatusLB.SelectedItems.Aggregate("", Function(current, SelectItems) current + (SelectItems.Item("status_name") & "','"))
        value_setstatus_channel = aggregate_setstatus_channel.Substring(0, Math.Max(aggregate_setstatus_channel.Length - 2, 0))

        ' A selected warehouse is required here. The value is read through ToString and CInt, so a
        ' missing selection or a non-numeric value raises an exception before any SQL is built.
        ' Zero is the value the warehouse filter treats as no choice.
        warehouse_id = CInt((WarehouseIdCB.SelectedValue).ToString)
        carrierid = CarrierListLB.SelectedValue.ToString

        ' The search text is taken exactly as typed, without trimming. Its length decides whether
        ' any text search is added at all.
        query_search = SearchTxt.Text

        ' The command gathers both the SQL text and its parameters step by step. It only runs when
        ' it is handed to _GetDataSet near the end.
        Dim Asql As MySqlConnector.MySqlCommand
        Asql = New MySqlConnector.MySqlCommand
        ' Columns are cleared and the grid unbound before anything else, so the index-based column
        ' setup starts from an empty grid. Because this happens before the date check, a reversed
        ' date range or an empty result leaves the grid blank instead of showing the previous
        ' search.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        ' The status label shows the running message until an exit resets it to "...". The
        ' reversed-range exit, the empty-result exit and the normal end all reset it.
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        ' The base query returns one row per order detail line, with header, status, product,
        ' supplier, user, customer, order type, carrier and location data left-joined on.
        ' shipping_status folds two substatuses in, tracking_number falls back to the newest
        ' shipping label, carrier_name picks its source by status and customer, and each date_*
        ' column takes the newest tracking row with its status. flag_package_quantity is '1' only
        ' when a nonzero package_quantity is exceeded: 7 against 5 gives '1', 5 against 5 gives
        ' '0'. WHERE 1=1 lets every filter below start with AND.
        Asql.CommandText = "SELECT `soh`.`sale_order_id`                                                                                                                   AS `sale_order_id`,
       `soh`.`count_items`                                                                                                                     AS `count_items`,
       `sos`.`status_name`                                                                                                                     AS `status_name`,
       (case
           when (`soh`.`shipping_substatus` = 'buffered') then 'buffered'
           when (`soh`.`shipping_substatus` = 'manufacturing') then 'manufacturing'
           else `soh`.`shipping_status` end)                                                                                                   AS `shipping_status`,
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
                                                                                                from `merchantu`.`shipping_label_info` `s`
                                                                                                where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                                order by `s`.`date_created` desc
                                                                                                limit 1) using utf8),
          `soh`.`tracking_number`)                                                                                                             AS `tracking_number`,
       (select `sw`.`tracking_number`
        from `merchantu`.`sale_order_warranty` `sw`
        where (`sw`.`sale_order_id` = `soh`.`sale_order_id`)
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
       `w`.`warehouse_id`                                                                                                                      AS `warehouse_id`,
       `w`.`warehouse_name`                                                                                                                    AS `warehouse_name`,
       `w`.`warehouse_type_id`                                                                                                                 AS `warehouse_type_id`,
       `w`.`location_id`                                                                                                                       AS `location_id`,
       `w`.`location_name`                                                                                                                     AS `location_name`,
       `w`.`location_type_id`                                                                                                                  AS `location_type_id`,
       `w`.`barcode`                                                                                                                           AS `location_barcode`,
       `sod`.`product_avg_cost`                                                                                                                AS `product_avg_cost`,
       (case
           when ((`soh`.`shipment_provider` = '') or isnull(`soh`.`shipment_provider`)) then convert((select `s`.`carrier_name`
                                                                                                      from `merchantu`.`shipping_label_info` `s`
                                                                                                      where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                                      order by `s`.`date_created` desc
                                                                                                      limit 1) using utf8)
           when (`sod`.`sale_order_status_id` in (6, 8, 2) and `soh`.`customer_id` <> 81) then convert(if((`soh`.`shipment_provider` = 'custom'), convert((select `s`.`carrier_name`
                                                                                                                             from `merchantu`.`shipping_label_info` `s`
                                                                                                                             where (`s`.`sale_order_id` = `soh`.`sale_order_id`)
                                                                                                                             order by `s`.`date_created` desc
                                                                                                                             limit 1) using utf8),
                                                                            `soh`.`shipment_provider`) using utf8)
           else (case
                    when ((`soh`.`customer_id` = 23) or (`soh`.`customer_id` = 80) or (`soh`.`customer_id` = 27) or (`soh`.`customer_id` = 53))
                       then `soh`.`shipment_provider`
                    when (`soh`.`customer_id` = 81) then `merchantu`.`carrier`.`carrier_name`
                    else `merchantu`.`carrier`.`carrier_name` end) end)                                                                        AS `carrier_name`,
       (select `y`.`status_name`
        from (`merchantu`.`purchase_order_detail` `x`
                join `merchantu`.`purchase_order_status` `y` on ((`x`.`purchase_order_status_id` = `y`.`purchase_order_status_id`)))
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
			                                    `product_location` `pi_x5`
		                                    WHERE
			                                    (
				                                    (
					                                    `pi_x5`.`product_id` = `p`.`product_id`
				                                    )
				                                    AND (`pi_x5`.`location_id` = 398)
			                                    )
	                                    ) AS `qty_available_vallejo`,
                                
                                    IF(soh.customer_id = 27, (SELECT count(*) FROM sale_order_header as y1 WHERE y1.shipping_id_number = soh.shipping_id_number AND y1.shipping_id_number <> ''
                               AND y1.date_add >= '2019-03-15'), soh.count_items) AS `count_items_2` ,
                                    (SELECT xt.date_created FROM sale_order_tracking as xt WHERE xt.sale_order_id = soh.sale_order_id AND xt.sale_order_status_id = 6 ORDER BY xt.date_created DESC LIMIT 1) as date_assigned,
                                    (SELECT xt.date_created FROM sale_order_tracking as xt WHERE xt.sale_order_id = soh.sale_order_id AND xt.sale_order_status_id = 7 ORDER BY xt.date_created DESC LIMIT 1) as date_printed,
                                    (SELECT xt.date_created FROM sale_order_tracking as xt WHERE xt.sale_order_id = soh.sale_order_id AND xt.sale_order_status_id = 2 ORDER BY xt.date_created DESC LIMIT 1) as date_packed,
                                    (SELECT xt.date_created FROM sale_order_tracking as xt WHERE xt.sale_order_id = soh.sale_order_id AND xt.sale_order_status_id = 11 ORDER BY xt.date_created DESC LIMIT 1) as date_shipped
                                    FROM `merchantu`.`sale_order_detail` `sod` left join `merchantu`.`sale_order_header` `soh` on `soh`.`sale_order_id` = `sod`.`sale_order_id` left join `merchantu`.`sale_order_status` `sos` on `sod`.`sale_order_status_id` = `sos`.`sale_order_status_id` left join `merchantu`.`product` `p` on `sod`.`product_id` = `p`.`product_id` left join `merchantu`.`supplier` `s` on `p`.`supplier_id` = `s`.`supplier_id` left join `merchantu`.`user` `u` on `soh`.`user_id` = `u`.`user_id` left join `merchantu`.`customer` `c` on `soh`.`customer_id` = `c`.`customer_id` left join `merchantu`.`sale_order_type` `sot` on `soh`.`sale_order_type_id` = `sot`.`sale_order_type_id` left join `merchantu`.`carrier` on `soh`.`carrier_id` = `merchantu`.`carrier`.`carrier_id`
        left join `merchantu`.`mu_v_locationinfo` `w` on `w`.`location_id` = `soh`.`warehouse_id` WHERE 1=1"

        ' VB's Split keeps empty pieces, so "123,,456" gives three pieces with an empty middle
        ' one, and each piece becomes its own parameter.
        Const separador As String = ","
        Dim searchValues() As String = Split(query_search, separador)
        Dim searchNames As New List(Of String)
        ' A receives the comma-joined parameter names, which are reused in all three IN lists.
        Dim A As String
        ' Search text of three characters or fewer is ignored. Each comma-separated piece becomes
        ' its own parameter for the IN lists, while the whole text goes into LIKE. Example:
        ' "123,456" gives @search0 = "123", @search1 = "456", IN (@search0,@search1) and LIKE
        ' '%123,456%'. The pieces are not trimmed, so " 456" keeps its leading space.
        If Len(query_search) > 3 Then
            ' One parameter is added per piece, numbered from zero in the order the pieces appear,
            ' so the names in A line up with searchValues.
            For k As Integer = 0 To searchValues.Length - 1
                searchNames.Add("@search" & k)
                Asql.Parameters.AddWithValue("@search" & k, searchValues(k))
            Next
            ' With pieces "123" and "456", A becomes "@search0,@search1". The same names then
            ' appear in three IN lists, while each parameter is added to the collection only once.
            A = String.Join(",", searchNames)
            ' The LIKE pattern wraps the whole text, commas included. Multi-piece input therefore
            ' only matches text fields that contain those commas literally.
            Asql.Parameters.AddWithValue("@searchLike", "%" & query_search & "%")
            ' The OR group is wrapped in parentheses so it acts as one condition beside the ANDs
            ' added later. Without them, AND binds tighter than OR and the later filters would
            ' attach only to the last OR branch.
            Asql.CommandText = Asql.CommandText & _
                " AND (sod.sale_order_id in (" & A & ")" & _
                " OR sod.flag in (" & A & ")" & _
                " OR soh.reference_order_number in (" & A & ")" & _
                " OR p.seller_sku like @searchLike" & _
                " OR p.product_name like @searchLike" & _
                " OR soh.tracking_number like @searchLike" & _
                " OR soh.shipping_id_number like @searchLike" & _
                " OR soh.shipping_recipient like @searchLike)"
        End If

        ' Only a lone "0" skips the customer filter. A 0 mixed with other ids stays in the IN
        ' list.
        If Len(value) > 0 And value <> "0" Then
            ' The ids from the customer list are pasted into the SQL as text rather than passed as
            ' parameters. A selection of 3 and 5 gives "AND soh.customer_id in (3,5)".
            Asql.CommandText = Asql.CommandText & " AND soh.customer_id in (" & value & ")"
        End If

        ' With no status chosen, or a lone "0", the search falls back to statuses 2, 6, 7 and 11.
        ' These are the same ids the date_packed, date_assigned, date_printed and date_shipped
        ' subqueries read.
        If Len(value_setstatus) > 0 And value_setstatus <> "0" Then
            ' A selection of statuses 6 and 7 appends "in (6,7)". A lone "0" is treated like no
            ' selection and reaches the fallback list.
            Asql.CommandText = Asql.CommandText & " AND sod.sale_order_status_id in (" & value_setstatus & ")"
        Else
            Asql.CommandText = Asql.CommandText & " AND sod.sale_order_status_id in (2,6,7,11)"
        End If

        ' An empty channel value, which comes from selecting no channel status, adds no channel
        ' filter.
        If Len(value_setstatus_channel) > 0 And value_setstatus_channel <> "0" Then
            If value_setstatus_channel <> "--Todos--'" Then
                ' MySQL cannot use a select-list alias in WHERE, so the CASE from the
                ' shipping_status column is repeated here. Both copies must stay identical, or the
                ' filter and the displayed status will disagree.
                Asql.CommandText = Asql.CommandText & " AND (case when (`soh`.`shipping_substatus` = 'buffered') then 'buffered' when (`soh`.`shipping_substatus` = 'manufacturing') then 'manufacturing'" & _
                "                 else `soh`.`shipping_status` end) IN ('" & value_setstatus_channel & ") "
            End If
        End If

        If carrierid <> "--Todos--" Then
            ' The carrier text is wrapped in % on both sides, so X becomes %X% and matches any
            ' carrier name that contains X.
            Asql.Parameters.AddWithValue("@carrier", "%" & carrierid & "%")
            ' WHERE cannot see the computed carrier_name alias, so this repeats the CASE of the
            ' select list; both copies must stay identical. The % wrapping makes it a substring match.
            Asql.CommandText = Asql.CommandText & " AND (case when ((`soh`.`shipment_provider` = '') or isnull(`soh`.`shipment_provider`)) then convert((select `s`.`carrier_name` from `merchantu`.`shipping_label_info` `s` where (`s`.`sale_order_id` = `soh`.`sale_order_id`) order by `s`.`date_created` desc limit 1) using utf8) when (`sod`.`sale_order_status_id` in (6, 8, 2) and `soh`.`customer_id` <> 81) then convert(if((`soh`.`shipment_provider` = 'custom'), convert((select `s`.`carrier_name` from `merchantu`.`shipping_label_info` `s` where (`s`.`sale_order_id` = `soh`.`sale_order_id`) order by `s`.`date_created` desc limit 1) using utf8), `soh`.`shipment_provider`) using utf8) else (case when ((`soh`.`customer_id` = 23) or (`soh`.`customer_id` = 80) or (`soh`.`customer_id` = 27) or (`soh`.`customer_id` = 53)) then `soh`.`shipment_provider` when (`soh`.`customer_id` = 81) then `merchantu`.`carrier`.`carrier_name` else `merchantu`.`carrier`.`carrier_name` end) end) like @carrier"
        End If

        ' 0 means no warehouse was chosen. w joins the location view on soh.warehouse_id =
        ' location_id, and this filters on the view's warehouse_id.
        If warehouse_id <> 0 Then
            ' The integer is appended directly, so an id of 5 adds "AND w.warehouse_id = 5".
            ' Because w comes from a left join, lines with no matching location are dropped by
            ' this test, since NULL = 5 is not true.
            Asql.CommandText = Asql.CommandText & " AND w.warehouse_id = " & warehouse_id
        End If

        ' Keeps lines whose product has positive summed stock across the listed warehouse and
        ' location types. SUM over no rows is NULL, and NULL > 0 is not true, so a product with no
        ' location rows is dropped here.
        If Inventory1RB.IsChecked = True Then
            ' Worked example: location rows with quantities 3 and -1 sum to 2, so the line is kept
            ' here and would be excluded under the other radio button. The subquery is correlated
            ' on p.product_id, so it is evaluated for each candidate line.
            Asql.CommandText = Asql.CommandText & " AND ((SELECT" & vbNewLine &
                            "			        sum(`pi_x6`.`quantity`)" & vbNewLine &
                            "		        FROM" & vbNewLine &
                            "			        `mu_v_product_to_location` `pi_x6`" & vbNewLine &
                            "		        WHERE" & vbNewLine &
                            "			        (" & vbNewLine &
                            "				        (" & vbNewLine &
                            "					        `pi_x6`.`warehouse_type_id` = 1" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`location_type_id` IN (1, 6)" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`warehouse_id` IN (28, 11,34)" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`product_id` = `p`.`product_id`" & vbNewLine &
                            "				        )" & vbNewLine &
                            "			        )) > 0)"
        ElseIf Inventory0RB.IsChecked = True Then
            ' This is the mirror of the filter above, keeping stock at or below zero. NULL <= 0 is
            ' not true either, so a product with no location rows is excluded under both radio
            ' buttons. When neither button is checked, no stock filter is applied.
            Asql.CommandText = Asql.CommandText & " AND ((SELECT" & vbNewLine &
                            "			        sum(`pi_x6`.`quantity`)" & vbNewLine &
                            "		        FROM" & vbNewLine &
                            "			        `mu_v_product_to_location` `pi_x6`" & vbNewLine &
                            "		        WHERE" & vbNewLine &
                            "			        (" & vbNewLine &
                            "				        (" & vbNewLine &
                            "					        `pi_x6`.`warehouse_type_id` = 1" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`location_type_id` IN (1, 6)" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`warehouse_id` IN (28, 11,34)" & vbNewLine &
                            "				        )" & vbNewLine &
                            "				        AND (" & vbNewLine &
                            "					        `pi_x6`.`product_id` = `p`.`product_id`" & vbNewLine &
                            "				        )" & vbNewLine &
                            "			        )) <=0 )"
        End If

        ' The kit filter adds a plain AND condition on top of whatever filters are already set.
        If isKitCHK.IsChecked = True Then
            ' A line whose product row is missing has a NULL is_kit, so it is excluded by this
            ' test.
            Asql.CommandText = Asql.CommandText & " AND p.is_kit = 1"
        End If

        If isCartCHK.IsChecked = True Then
            ' This tests the header's count_items, not the count_items_2 shown in column 1, so for
            ' customer 27 the filter and the displayed count can differ.
            Asql.CommandText = Asql.CommandText & " AND soh.count_items > 1"
        End If

        ' Date filtering is opt-in. When the box is checked, the formatted picker dates are
        ' checked and then used. Otherwise both strings become "0" and the two-month window
        ' applies.
        If chb_FilterByDate.Checked Then
            ' The check compares the yyyy-MM-dd strings. Equal dates pass and are handled below as
            ' a single day.
            If auxFilterDate_init > auxFilterDate_fin Then
                ' On a reversed range both pickers are reset to today and the method exits before
                ' the query runs. The grid stays cleared from the start of the method.
                DateTimePicker1.Value = Today
                DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.")
                Exit Sub
            End If

        Else
            ' "0" marks "no date filter" for the check below. Without a date filter, only the last
            ' two months are searched, counted back from today.
            auxFilterDate_init = "0"
            auxFilterDate_fin = "0"
        End If

        ' Both strings are set together, so they are either both real dates or both "0". This
        ' condition therefore separates the date-filter path from the default window.
        If auxFilterDate_init <> "0" And auxFilterDate_fin <> "0" Then
            ' Equal start and end strings select the single-day LIKE form instead of the range.
            If auxFilterDate_init = auxFilterDate_fin Then
                ' A same-day range uses LIKE on the date prefix, so any time on that day matches.
                Asql.CommandText = Asql.CommandText & " AND sod.date_add like '%" & auxFilterDate_init & "%'"
            Else
                ' The range starts at midnight of the first day and runs up to, but not
                ' including, midnight after the final day, so any time on the final day matches.
                Asql.CommandText = Asql.CommandText & " AND sod.date_add >= '" & auxFilterDate_init & "' AND sod.date_add < DATE_ADD('" & auxFilterDate_fin & "', INTERVAL 1 DAY)"
            End If
        Else
            ' CURDATE has no time part, so the window starts at midnight two months before today
            ' and has no upper bound.
            Asql.CommandText = Asql.CommandText & " AND sod.date_add >= (DATE_SUB(CURDATE(), INTERVAL 2 MONTH))"
        End If

        ' This exclusion applies to every search, whatever the other filters. Because p is
        ' left-joined, a line whose product row is missing has a NULL product_id and is excluded
        ' by this test as well.
        Asql.CommandText = Asql.CommandText & " AND p.product_id <> 30100"
        ' Rows are ordered by the header's creation time, so all lines of one order come out
        ' together.
        Asql.CommandText = Asql.CommandText & " ORDER BY soh.date_add "
        ' _GetDataSet receives the fully built command and a table name. Only Tables(0) of its
        ' result is used from here on.
        ds2 = _GetDataSet(Asql, "ds_orderlist")
        ' The row count chooses between the empty-result exit and the grid setup.
        count_i = ds2.Tables(0).Rows.Count
        ' Zero rows sets the result label, shows a message and leaves, and the grid stays unbound.
        If count_i <= 0 Then
            Me.GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Exit Sub
        End If
        ' Twelve rows, for example, give the caption "Resultado: 12 registros".
        Me.GroupBox2.Text = "Resultado: " & count_i & " registros"
        ' AutoGenerateColumns is set before ColumnCount and before binding. Otherwise assigning
        ' DataSource would add a generated column for each of the many fields the query returns.
        DataGridView1.AutoGenerateColumns = False
        ' With AutoGenerateColumns off, this creates 39 plain columns. Inserting the checkbox at
        ' index 0 shifts them to 1..39, which gives 40 columns in all, and the index-based setup
        ' below depends on that. A new mapped column needs this count raised, or Columns(40) will
        ' not exist.
        DataGridView1.ColumnCount = 39
        ' The checkbox column has no DataPropertyName, so its ticks live only in the grid and are
        ' lost when the next search clears the columns. It can be reached by the name "chk".
        Dim checkBoxColumn As New DataGridViewCheckBoxColumn()
        checkBoxColumn.HeaderText = ""
        checkBoxColumn.Width = 25
        checkBoxColumn.Name = "chk"
        ' Inserting at index 0 is why every mapped column below starts at index 1.
        DataGridView1.Columns.Insert(0, checkBoxColumn)

        ' The column is named count_items but is bound to count_items_2. For customer 27 that
        ' value counts the headers sharing the same shipping_id_number; for other customers it
        ' equals the header's count_items.
        DataGridView1.Columns(1).Name = "count_items"
        DataGridView1.Columns(1).HeaderText = "#Items"
        DataGridView1.Columns(1).DataPropertyName = "count_items_2"
        DataGridView1.Columns(1).Width = 10
        DataGridView1.Columns(1).ReadOnly = True
        DataGridView1.Columns(1).Visible = True

        ' Each column's Name repeats its query alias so cells can be addressed by name.
        ' DataPropertyName is what actually links the column to a field of the data table.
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

        DataGridView1.Columns(4).Name = "shipping_status"
        DataGridView1.Columns(4).HeaderText = "EstatusCanal"
        DataGridView1.Columns(4).DataPropertyName = "shipping_status"
        DataGridView1.Columns(4).ReadOnly = True
        DataGridView1.Columns(4).Width = 50

        DataGridView1.Columns(5).Name = "reference_order_number"
        DataGridView1.Columns(5).HeaderText = "OrdenCanal"
        DataGridView1.Columns(5).DataPropertyName = "reference_order_number"
        DataGridView1.Columns(5).Width = 70
        DataGridView1.Columns(5).ReadOnly = True

        ' The "SKU" header shows product_id, the key used in the product joins. The seller's own
        ' code is in the next column.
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

        ' The SQL strips \r\n sequences from product names, so each name shows on a single line.
        DataGridView1.Columns(8).Name = "product_name"
        DataGridView1.Columns(8).HeaderText = "Item"
        DataGridView1.Columns(8).DataPropertyName = "product_name"
        DataGridView1.Columns(8).ReadOnly = True
        ' With AutoSizeMode None the column does not size itself to its contents, while Resizable
        ' still lets the user drag its width.
        DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(8).Resizable = DataGridViewTriState.[True]

        DataGridView1.Columns(9).Name = "supplier_name"
        DataGridView1.Columns(9).HeaderText = "Proveedor"
        DataGridView1.Columns(9).DataPropertyName = "supplier_name"
        DataGridView1.Columns(9).ReadOnly = True
        DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(9).Resizable = DataGridViewTriState.[True]

        DataGridView1.Columns(10).Name = "quantity"
        DataGridView1.Columns(10).HeaderText = "Cant"
        DataGridView1.Columns(10).DataPropertyName = "quantity"
        DataGridView1.Columns(10).Width = 30
        DataGridView1.Columns(10).ReadOnly = True

        ' This value comes from a correlated SUM over a single fixed location. A product with no
        ' rows there gives NULL, which shows as an empty cell.
        DataGridView1.Columns(11).Name = "qty_available_vallejo"
        DataGridView1.Columns(11).HeaderText = "InvCTI"
        DataGridView1.Columns(11).DataPropertyName = "qty_available_vallejo"
        DataGridView1.Columns(11).Width = 30
        DataGridView1.Columns(11).ReadOnly = True

        DataGridView1.Columns(12).Name = "user_name"
        DataGridView1.Columns(12).HeaderText = "Usuario"
        DataGridView1.Columns(12).DataPropertyName = "user_name"
        DataGridView1.Columns(12).Width = 70
        DataGridView1.Columns(12).ReadOnly = True

        ' This is the detail line's date_add, the same field the date filters test, not the
        ' header's date_add used for ordering.
        DataGridView1.Columns(13).Name = "date_add"
        DataGridView1.Columns(13).HeaderText = "FechaCreacion"
        DataGridView1.Columns(13).DataPropertyName = "date_add"
        DataGridView1.Columns(13).Width = 70
        DataGridView1.Columns(13).ReadOnly = True

        ' The printed, packed and shipped dates are NULL when the order has no tracking row with
        ' the matching status, so these cells can be empty.
        DataGridView1.Columns(14).Name = "date_printed"
        DataGridView1.Columns(14).HeaderText = "FechaImpresion"
        DataGridView1.Columns(14).DataPropertyName = "date_printed"
        DataGridView1.Columns(14).Width = 70
        DataGridView1.Columns(14).ReadOnly = True

        DataGridView1.Columns(15).Name = "date_packed"
        DataGridView1.Columns(15).HeaderText = "FechaEmpaque"
        DataGridView1.Columns(15).DataPropertyName = "date_packed"
        DataGridView1.Columns(15).Width = 70
        DataGridView1.Columns(15).ReadOnly = True

        DataGridView1.Columns(16).Name = "date_shipped"
        DataGridView1.Columns(16).HeaderText = "FechaEmbarque"
        DataGridView1.Columns(16).DataPropertyName = "date_shipped"
        DataGridView1.Columns(16).Width = 70
        DataGridView1.Columns(16).ReadOnly = True

        DataGridView1.Columns(17).Name = "customer_name"
        DataGridView1.Columns(17).HeaderText = "Cliente"
        DataGridView1.Columns(17).DataPropertyName = "customer_name"
        DataGridView1.Columns(17).Width = 70
        DataGridView1.Columns(17).ReadOnly = True

        ' This column shows the computed carrier_name. The carrier filter re-evaluates the same
        ' CASE, so the displayed name is the value the filter matched against.
        DataGridView1.Columns(18).Name = "carrier_name"
        DataGridView1.Columns(18).HeaderText = "Paqueteria"
        DataGridView1.Columns(18).DataPropertyName = "carrier_name"
        DataGridView1.Columns(18).Width = 70
        DataGridView1.Columns(18).ReadOnly = True

        ' The tracking number falls back to the newest shipping label's number when the header's
        ' is empty or NULL.
        DataGridView1.Columns(19).Name = "tracking_number"
        DataGridView1.Columns(19).HeaderText = "TrackingNumber"
        DataGridView1.Columns(19).DataPropertyName = "tracking_number"
        DataGridView1.Columns(19).Width = 70
        DataGridView1.Columns(19).ReadOnly = True

        DataGridView1.Columns(20).Name = "carrier_shipping_status"
        DataGridView1.Columns(20).HeaderText = "EstatusPaqueteria"
        DataGridView1.Columns(20).DataPropertyName = "carrier_shipping_status"
        DataGridView1.Columns(20).Width = 70
        DataGridView1.Columns(20).ReadOnly = True

        ' The column is hidden but still filled for every row, so the line's detail id can be read
        ' through the column name "sale_order_detail_id".
        DataGridView1.Columns(21).Name = "sale_order_detail_id"
        DataGridView1.Columns(21).HeaderText = "Linea"
        DataGridView1.Columns(21).DataPropertyName = "sale_order_detail_id"
        DataGridView1.Columns(21).Width = 70
        DataGridView1.Columns(21).ReadOnly = True
        DataGridView1.Columns(21).Visible = False

        DataGridView1.Columns(22).Name = "warehouse_name"
        DataGridView1.Columns(22).HeaderText = "Almacen"
        DataGridView1.Columns(22).DataPropertyName = "warehouse_name"
        DataGridView1.Columns(22).Width = 70
        DataGridView1.Columns(22).ReadOnly = True

        ' Hidden like the other id columns, customer_id is still bound and readable by name.
        DataGridView1.Columns(23).Name = "customer_id"
        DataGridView1.Columns(23).HeaderText = "customerid"
        DataGridView1.Columns(23).DataPropertyName = "customer_id"
        DataGridView1.Columns(23).Width = 70
        DataGridView1.Columns(23).ReadOnly = True
        DataGridView1.Columns(23).Visible = False

        DataGridView1.Columns(24).Name = "shipping_recipient"
        DataGridView1.Columns(24).HeaderText = "ShippingRecipient"
        DataGridView1.Columns(24).DataPropertyName = "shipping_recipient"
        DataGridView1.Columns(24).Width = 10
        DataGridView1.Columns(24).ReadOnly = True
        DataGridView1.Columns(24).Visible = False

        ' The cart number stays visible even at a width of 10. It is also the field count_items_2
        ' groups by for customer 27.
        DataGridView1.Columns(25).Name = "shipping_id_number"
        DataGridView1.Columns(25).HeaderText = "CartNo."
        DataGridView1.Columns(25).DataPropertyName = "shipping_id_number"
        DataGridView1.Columns(25).Width = 10
        DataGridView1.Columns(25).ReadOnly = True
        DataGridView1.Columns(25).Visible = True

        DataGridView1.Columns(26).Name = "codebar"
        DataGridView1.Columns(26).HeaderText = "Barcode"
        DataGridView1.Columns(26).DataPropertyName = "codebar"
        DataGridView1.Columns(26).Width = 10
        DataGridView1.Columns(26).ReadOnly = True
        DataGridView1.Columns(26).Visible = False

        DataGridView1.Columns(27).Name = "is_kit"
        DataGridView1.Columns(27).HeaderText = "is_kit"
        DataGridView1.Columns(27).DataPropertyName = "is_kit"
        DataGridView1.Columns(27).Width = 10
        DataGridView1.Columns(27).ReadOnly = True
        DataGridView1.Columns(27).Visible = False

        DataGridView1.Columns(28).Name = "sale_order_status_id"
        DataGridView1.Columns(28).HeaderText = "sale_order_status_id"
        DataGridView1.Columns(28).DataPropertyName = "sale_order_status_id"
        DataGridView1.Columns(28).Width = 10
        DataGridView1.Columns(28).ReadOnly = True
        DataGridView1.Columns(28).Visible = False

        DataGridView1.Columns(29).Name = "supplier_id"
        DataGridView1.Columns(29).HeaderText = "supplier_id"
        DataGridView1.Columns(29).DataPropertyName = "supplier_id"
        DataGridView1.Columns(29).Width = 10
        DataGridView1.Columns(29).ReadOnly = True
        DataGridView1.Columns(29).Visible = False

        DataGridView1.Columns(30).Name = "warehouse_type_id"
        DataGridView1.Columns(30).HeaderText = "warehouse_type_id"
        DataGridView1.Columns(30).DataPropertyName = "warehouse_type_id"
        DataGridView1.Columns(30).Width = 70
        DataGridView1.Columns(30).ReadOnly = True
        DataGridView1.Columns(30).Visible = False

        DataGridView1.Columns(31).Name = "location_id"
        DataGridView1.Columns(31).HeaderText = "location_id"
        DataGridView1.Columns(31).DataPropertyName = "location_id"
        DataGridView1.Columns(31).Width = 70
        DataGridView1.Columns(31).ReadOnly = True
        DataGridView1.Columns(31).Visible = False

        DataGridView1.Columns(32).Name = "location_id_kit"
        DataGridView1.Columns(32).HeaderText = "location_id_kit"
        DataGridView1.Columns(32).DataPropertyName = "location_id_kit"
        DataGridView1.Columns(32).Width = 70
        DataGridView1.Columns(32).ReadOnly = True
        DataGridView1.Columns(32).Visible = False

        DataGridView1.Columns(33).Name = "cost_tax_inc"
        DataGridView1.Columns(33).HeaderText = "cost_tax_inc"
        DataGridView1.Columns(33).DataPropertyName = "cost_tax_inc"
        DataGridView1.Columns(33).Width = 70
        DataGridView1.Columns(33).ReadOnly = True
        DataGridView1.Columns(33).Visible = False

        DataGridView1.Columns(34).Name = "cost_tax_exc"
        DataGridView1.Columns(34).HeaderText = "cost_tax_exc"
        DataGridView1.Columns(34).DataPropertyName = "cost_tax_exc"
        DataGridView1.Columns(34).Width = 70
        DataGridView1.Columns(34).ReadOnly = True
        DataGridView1.Columns(34).Visible = False

        ' location_name comes from the location view joined on the header's warehouse_id. It is
        ' NULL, and the cell empty, when that id has no match in the view.
        DataGridView1.Columns(35).Name = "location_name"
        DataGridView1.Columns(35).HeaderText = "Ubicacion"
        DataGridView1.Columns(35).DataPropertyName = "location_name"
        DataGridView1.Columns(35).Width = 70
        DataGridView1.Columns(35).ReadOnly = True

        DataGridView1.Columns(36).Name = "product_avg_cost"
        DataGridView1.Columns(36).HeaderText = "product_avg_cost"
        ' The average cost is read from the detail line, not the product. It is hidden like both
        ' product cost columns.
        DataGridView1.Columns(36).DataPropertyName = "product_avg_cost"
        DataGridView1.Columns(36).Width = 70
        DataGridView1.Columns(36).ReadOnly = True
        DataGridView1.Columns(36).Visible = False

        ' The pack size is shown beside the line quantity. The flag column next to it is hidden
        ' and only marks the case where the quantity exceeds a nonzero pack size.
        DataGridView1.Columns(37).Name = "package_quantity"
        DataGridView1.Columns(37).HeaderText = "CantxEmpaque"
        DataGridView1.Columns(37).DataPropertyName = "package_quantity"
        DataGridView1.Columns(37).Width = 70
        DataGridView1.Columns(37).ReadOnly = True
        DataGridView1.Columns(37).Visible = True

        ' This column carries the '1' or '0' text built in SQL, not a Boolean, so any check on it
        ' must compare strings.
        DataGridView1.Columns(38).Name = "flag_package_quantity"
        DataGridView1.Columns(38).HeaderText = "flag_package_quantity"
        DataGridView1.Columns(38).DataPropertyName = "flag_package_quantity"
        DataGridView1.Columns(38).Width = 70
        DataGridView1.Columns(38).ReadOnly = True
        DataGridView1.Columns(38).Visible = False

        ' This is the last mapped column. After the checkbox insert its index is 39, the highest
        ' index that ColumnCount 39 plus the checkbox column provides.
        DataGridView1.Columns(39).Name = "mediation_status"
        DataGridView1.Columns(39).HeaderText = "Mediacion"
        DataGridView1.Columns(39).DataPropertyName = "mediation_status"
        DataGridView1.Columns(39).Width = 70
        DataGridView1.Columns(39).ReadOnly = True
        DataGridView1.Columns(39).Visible = True

        ' The grid is bound after its columns are defined. With AutoGenerateColumns off, only the
        ' mapped columns appear. Hidden columns still carry their values in every row and can be
        ' reached through the column Name.
        DataGridView1.DataSource = ds2.Tables(0)
        ' The label is reset on the success path, the same way the two early exits reset it.
        MDIParent1.MDIMessage_lbl.Text = "..."

    End Sub


End Class
