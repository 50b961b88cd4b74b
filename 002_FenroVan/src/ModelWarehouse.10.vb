Imports MySqlConnector

Partial Module ModelWarehouse

    Public Sub _addPickingList(sale_order_id As Integer, picking_code As String, warehouse_id As Integer)
        Throw New NotImplementedException("ModelWarehouse._addPickingList")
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

    Public Function ContMultiguia(isMultiguia As Integer, sale_order_id As Integer, action As String) As String
        Throw New NotImplementedException("ModelWarehouse.ContMultiguia")
    End Function
End Module
