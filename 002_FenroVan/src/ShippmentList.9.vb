Imports MySqlConnector

Partial Public Class ShippmentList

    Private Sub _srenvios_shipments(ds_origin As DataSet, ds_destination As DataSet, ds_package As DataSet)
        Throw New NotImplementedException("ShippmentList._srenvios_shipments")
    End Sub

    Private Sub _fedex_quote(origin As DataTable, destination As DataTable, package As DataTable)
        Throw New NotImplementedException("ShippmentList._fedex_quote")
    End Sub

    Private Sub _iEnvios_quote(sale_order_id As String, origin As DataTable, destination As DataTable, package As DataTable)
        Throw New NotImplementedException("ShippmentList._iEnvios_quote")
    End Sub
End Class
