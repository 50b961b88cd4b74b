Imports MySqlConnector

''' <summary>
''' Picking of one batch: lists its SKUs and pieces (as its printed picking list); each product
''' chosen in WarehousePickingProductSelection gets its separator sheet for the batch.
''' </summary>
Public Class WarehousePickingForm

    Public Sub _loadBatch()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT a.product_id, a.seller_sku, a.product_name, SUM(a.kit_qty) AS cont FROM mu_v_picking_list_info AS a " &
            "WHERE a.batch = @batch GROUP BY a.product_id, a.seller_sku, a.product_name ORDER BY a.product_name"
        cmd.Parameters.AddWithValue("@batch", BatchLbl.Text)
        Dim ds As DataSet = _GetDataSet(cmd, "ds_batch")
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("product_id").HeaderText = "SKU"
        DataGridView1.Columns("seller_sku").HeaderText = "SellerSku"
        DataGridView1.Columns("product_name").HeaderText = "Item"
        DataGridView1.Columns("cont").HeaderText = "Piezas"
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub BtnSelectProduct_Click(sender As Object, e As EventArgs) Handles BtnSelectProduct.Click
        WarehousePickingProductSelection.ShowDialog()
    End Sub

    ''' <summary>Prints the separator sheet of the chosen product with its pieces in the batch.</summary>
    Public Sub _productSelected(product_id As Object)
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.Cells("product_id").Value.ToString = product_id.ToString Then
                DataGridView1.CurrentCell = row.Cells("seller_sku")
                _printSeparatorPickingList(product_id, row.Cells("seller_sku").Value, row.Cells("cont").Value, BatchLbl.Text)
                Exit Sub
            End If
        Next
        MsgBox("El producto no esta en este picking list", MsgBoxStyle.Critical, "Error")
    End Sub
End Class
