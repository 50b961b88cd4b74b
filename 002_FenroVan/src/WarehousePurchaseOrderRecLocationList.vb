' Lists active warehouse locations with type id 1 from MySQL in a combo box, then passes the
' chosen location id to WarehousePurchaseOrderForm and disposes itself.
Imports MySqlConnector

Public Class WarehousePurchaseOrderRecLocationList


    Private Sub WarehousePurchaseOrderRecLocationList_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim cmd As New MySqlCommand


        ' "order by 2" sorts on the combined reference/name column, so the list is ordered by its
        ' display text.
        cmd.CommandText = "SELECT location_id, CONCAT(reference,'/',location_name)  AS location_ref_name " &
                          "FROM mu_v_locationinfo WHERE warehouse_active = 1 and warehouse_type_id=1 order by 2;"

        Dim ds As DataSet = _GetDataSet(cmd, "ds_warehouse_list")


        With Me.WarehouseIdCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "location_ref_name"
            .ValueMember = "location_id"
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim mylocationid As String
        ' SelectedValue holds location_id, which is read as text and converted to an integer.
        mylocationid = Me.WarehouseIdCB.SelectedValue.ToString
        WarehousePurchaseOrderForm.location_id = CInt(mylocationid)
        Me.Dispose()
    End Sub
End Class
