Imports MySqlConnector

''' <summary>
''' Picking List: the batches that printing delivery labels made (picking_list), newest first;
''' opens the chosen batch in WarehousePickingForm.
''' </summary>
Public Class WarehousePickingList

    Private Sub WarehousePickingList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT a.batch, b.warehouse_name, COUNT(a.sale_order_id) AS orders, MIN(a.date_created) AS date_created " &
            "FROM picking_list AS a LEFT JOIN warehouse AS b ON b.warehouse_id = a.warehouse_id GROUP BY a.batch, b.warehouse_name ORDER BY 4 DESC"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_picking_list")
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("batch").HeaderText = "Batch"
        DataGridView1.Columns("warehouse_name").HeaderText = "Almacen"
        DataGridView1.Columns("orders").HeaderText = "Pedidos"
        DataGridView1.Columns("date_created").HeaderText = "Fecha"
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub BtnOpen_Click(sender As Object, e As EventArgs) Handles BtnOpen.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Seleccione un picking list", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' The product selection fills the default instance, so that one is opened.
        WarehousePickingForm.BatchLbl.Text = DataGridView1.CurrentRow.Cells("batch").Value.ToString
        WarehousePickingForm.Show()
        WarehousePickingForm.MdiParent = Me.MdiParent
        WarehousePickingForm._loadBatch()
    End Sub
End Class
