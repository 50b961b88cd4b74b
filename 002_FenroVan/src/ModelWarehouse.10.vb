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

    Public Function _getKitItems(product_id As Integer) As DataSet
        Throw New NotImplementedException("ModelWarehouse._getKitItems")
    End Function

    Public Function _getLocation(location_id As Integer, product_id As Object, quantity As Object) As DataSet
        Throw New NotImplementedException("ModelWarehouse._getLocation")
    End Function

    Public Sub _ProductStockUpdate(product_id As Integer, quantity As Integer, stock_move_type_id As Integer, batch As String, reason As String, source_location_id As Integer, target_location_id As Integer,
                                   cost1 As String, cost2 As String, cost3 As String, cost4 As String, cost5 As String, cost6 As String)
        Throw New NotImplementedException("ModelWarehouse._ProductStockUpdate")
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
