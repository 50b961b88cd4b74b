' Fills a combo box with locations of types 1 and 3 when the form loads. On the button click, it
' sets the warehouse_id of WarehouseDeliveryOrderList and PurchaseSaleOrderList to the chosen
' location id, then disposes the form.
Imports System.Windows.Forms
Imports MySqlConnector

Public Class DropshippingWarehouseList
    Private Sub DropshippingWarehouseList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _SQLselect As New MySqlCommand
        ' ORDER BY 2 sorts by the combined reference/name label.
        _SQLselect.CommandText = "SELECT a.location_id, CONCAT(a.reference,'/',a.location_name) as location_ref_name FROM mu_v_locationinfo AS a WHERE a.location_type_id  IN (1,3) ORDER BY 2;"
        Dim dsSaldosGrid As DataSet = _GetDataSet(_SQLselect, "ds_warehouse_list")

        With WarehouseIdCB
            .DataSource = dsSaldosGrid.Tables(0)
            .DisplayMember = "location_ref_name"
            .ValueMember = "location_id"
            ' Preselecting the first row leaves SelectedValue set before the button is pressed.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim WarehouseId As String = WarehouseIdCB.SelectedValue.ToString

        WarehouseDeliveryOrderList.warehouse_id = CInt(WarehouseId)
        PurchaseSaleOrderList.warehouse_id = CInt(WarehouseId)

        Me.Dispose()
    End Sub
End Class
