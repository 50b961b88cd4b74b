Imports MySqlConnector

Partial Module ModelWarehouse

    ''' <summary>
    ''' Puts the order in the picking list of the batch (picking code) for the warehouse, as the
    ''' user of the session; _CanAddPickingList and _printPickingList read these rows.
    ''' </summary>
    Public Sub _addPickingList(sale_order_id As Integer, picking_code As String, warehouse_id As Integer)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "INSERT INTO picking_list (sale_order_id, batch, warehouse_id, user_id, date_created) VALUES (@sale_order_id, @batch, @warehouse_id, @user_id, NOW());"
        cmd.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        cmd.Parameters.AddWithValue("@batch", picking_code)
        cmd.Parameters.AddWithValue("@warehouse_id", warehouse_id)
        cmd.Parameters.AddWithValue("@user_id", Val(MDIParent1.UserID_lbl.Text))
        _InsertUpdateData(cmd)
    End Sub

    ''' <summary>
    ''' The components of a kit, one row per product_kit row: the units per kit as P_quantity
    ''' (also as quantity) and the component id as P_kit_product_id.
    ''' </summary>
    Public Function _getKitItems(product_id As Integer) As DataSet
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT k.kit_product_id AS P_kit_product_id, k.quantity AS P_quantity, k.quantity, k.product_id, p.seller_sku, p.product_name, s.supplier_name " &
            "FROM product_kit AS k INNER JOIN product AS p ON p.product_id = k.kit_product_id LEFT JOIN supplier AS s ON s.supplier_id = p.supplier_id " &
            "WHERE k.product_id = @product_id ORDER BY k.kit_id"
        cmd.Parameters.AddWithValue("@product_id", product_id)
        Return _GetDataSet(cmd, "ds_kit_items")
    End Function

    ''' <summary>
    ''' The locations of a warehouse holding at least
    ''' the requested quantity of the product, the fullest first.
    ''' </summary>
    Public Function _getLocation(warehouse_id As Integer, product_id As Object, quantity As Object) As DataSet
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT pl.location_id, w.reference, l.location_name, l.barcode, pl.quantity " &
            "FROM product_location AS pl INNER JOIN location AS l ON l.location_id = pl.location_id INNER JOIN warehouse AS w ON w.warehouse_id = l.warehouse_id " &
            "WHERE l.warehouse_id = @warehouse_id AND pl.product_id = @product_id AND pl.quantity >= @quantity ORDER BY pl.quantity DESC, pl.location_id"
        cmd.Parameters.AddWithValue("@warehouse_id", warehouse_id)
        cmd.Parameters.AddWithValue("@product_id", product_id)
        cmd.Parameters.AddWithValue("@quantity", quantity)
        Return _GetDataSet(cmd, "ds_location")
    End Function

    ''' <summary>
    ''' Records a stock move (batch as its source, reason as its comments) and applies it to
    ''' product_location. With the same source and target location it is an adjustment: that
    ''' location's stock becomes quantity. Otherwise quantity leaves the source and enters the
    ''' target; a source location 0 (a purchase reception) takes from no location. The six cost
    ''' arguments are not stored.
    ''' </summary>
    Public Sub _ProductStockUpdate(product_id As Integer, quantity As Integer, stock_move_type_id As Integer, batch As String, reason As String, source_location_id As Integer, target_location_id As Integer,
                                   cost1 As String, cost2 As String, cost3 As String, cost4 As String, cost5 As String, cost6 As String)
        Dim cmd As New MySqlCommand
        ' {0} the new quantity, {1} the location, {2} the quantity of a row not there yet.
        Dim upsert As String = "UPDATE product_location SET quantity = {0}, date_updated = NOW() WHERE product_id = @product_id AND location_id = {1}; " &
            "INSERT INTO product_location (product_id, location_id, quantity, date_creation, date_updated) SELECT @product_id, {1}, {2}, NOW(), NOW() FROM DUAL " &
            "WHERE NOT EXISTS (SELECT 1 FROM product_location WHERE product_id = @product_id AND location_id = {1}); "
        cmd.CommandText = "START TRANSACTION; INSERT INTO stock_move (product_id, quantity, move_type_id, source, comments, source_location_id, destination_location_id, user_id, date_created) " &
            "VALUES (@product_id, @quantity, @move_type_id, @source, @comments, @source_location_id, @target_location_id, @user_id, NOW()); "
        If source_location_id = target_location_id Then
            cmd.CommandText &= String.Format(upsert, "@quantity", "@target_location_id", "@quantity")
        Else
            If source_location_id <> 0 Then cmd.CommandText &= String.Format(upsert, "quantity - @quantity", "@source_location_id", "-@quantity")
            cmd.CommandText &= String.Format(upsert, "quantity + @quantity", "@target_location_id", "@quantity")
        End If
        cmd.CommandText &= "COMMIT;"
        cmd.Parameters.AddWithValue("@product_id", product_id)
        cmd.Parameters.AddWithValue("@quantity", quantity)
        cmd.Parameters.AddWithValue("@move_type_id", stock_move_type_id)
        cmd.Parameters.AddWithValue("@source", batch)
        cmd.Parameters.AddWithValue("@comments", reason)
        cmd.Parameters.AddWithValue("@source_location_id", source_location_id)
        cmd.Parameters.AddWithValue("@target_location_id", target_location_id)
        cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _InsertUpdateData(cmd)
    End Sub

    ''' <summary>
    ''' The order's stored label (label_type 1) as base64: with isMultiguia labels (from
    ''' _isMultiguia) they are merged into one PDF, else the newest one. "0" when there is none.
    ''' </summary>
    Public Function ContMultiguia(isMultiguia As Integer, sale_order_id As Integer, action As String) As String
        If isMultiguia >= 1 Then
            Return _mergeTrackingLabelBase4(sale_order_id, isMultiguia, 1, action)
        End If
        Return _getTrackingNumberBase64(sale_order_id, 1, False)
    End Function
End Module
