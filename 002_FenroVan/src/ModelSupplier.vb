Module ModelSupplier

    Public Function _getSupplierList(activeFilter As String) As DataSet

        Dim mcmd As New MySqlConnector.MySqlCommand
        Dim mds As DataSet

        If activeFilter = "Todos" Then
            mcmd.CommandText = "SELECT * FROM v_supplierinfo WHERE 1=1 ORDER BY supplier_name"
        ElseIf activeFilter = "Activos" Then
            mcmd.CommandText = "SELECT * FROM v_supplierinfo WHERE 1=1 AND active = 1 ORDER BY supplier_name"
        ElseIf activeFilter = "Inactivos" Then
            mcmd.CommandText = "SELECT * FROM v_supplierinfo WHERE 1=1 AND active = 0 ORDER BY supplier_name"
        End If
        mds = _GetDataSet(mcmd, "ds_supplierlist")
        _getSupplierList = mds

    End Function

End Module
