Imports MySqlConnector

''' <summary>
''' Inventario: finds products with their stock; opens the stock by location of the chosen one,
''' and the mass stock update from an Excel file.
''' </summary>
Public Class WarehouseInventoryList

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT product_id, seller_sku, product_name, supplier_name, qty_available FROM mu_v_productinfo " &
            "WHERE product_id = @id OR seller_sku LIKE @like OR product_name LIKE @like ORDER BY product_name"
        ' A non-numeric search sends "0" as @id, so only the LIKE filters can match. For "abc" the
        ' query gets @id "0" and @like "%abc%". "125" is tried both as the exact id and as a
        ' fragment of the SKU or the name.
        cmd.Parameters.AddWithValue("@id", If(IsNumeric(TxtSearch.Text), TxtSearch.Text, "0"))
        cmd.Parameters.AddWithValue("@like", "%" & TxtSearch.Text.Trim & "%")
        Dim ds As DataSet = _GetDataSet(cmd, "ds_inventory")
        ' An empty result still falls through to the binding below. The grid is emptied and keeps
        ' its headers instead of showing the previous search.
        If ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        End If
        DataGridView1.DataSource = ds.Tables(0)
        DataGridView1.Columns("product_id").HeaderText = "SKU"
        DataGridView1.Columns("seller_sku").HeaderText = "SellerSKU"
        DataGridView1.Columns("product_name").HeaderText = "Item"
        DataGridView1.Columns("supplier_name").HeaderText = "Proveedor"
        DataGridView1.Columns("qty_available").HeaderText = "Stock"
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub BtnStockLocation_Click(sender As Object, e As EventArgs) Handles BtnStockLocation.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MsgBox("Seleccione un producto", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Dim stockForm As New WarehouseInventoryListStockLocation
        ' The new window gets the product id and the seller SKU of the selected row, and it opens
        ' in the same MDI parent as this list.
        stockForm.product_id = DataGridView1.CurrentRow.Cells("product_id").Value
        stockForm.Text = "Stock x Ubicacion - " & DataGridView1.CurrentRow.Cells("seller_sku").Value.ToString
        stockForm.MdiParent = Me.MdiParent
        stockForm.Show()
    End Sub

    Private Sub BtnStockUpdateCSV_Click(sender As Object, e As EventArgs) Handles BtnStockUpdateCSV.Click
        ' Each click opens a separate update window.
        Dim csvForm As New ProductStockUpdateCSV2
        csvForm.MdiParent = Me.MdiParent
        csvForm.Show()
    End Sub
End Class
