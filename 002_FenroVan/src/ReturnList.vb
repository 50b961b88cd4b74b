Imports MySqlConnector

Public Class ReturnList

    Private Sub ReturnList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadReturnList()
    End Sub

    ''' <summary>
    ''' Every return, newest first. ReturnsForm calls this after saving a return opened from here.
    ''' </summary>
    Public Sub LoadReturnList()
        Dim Cmd As New MySqlCommand
        Cmd.CommandText = "SELECT id_return, sale_order_id, return_status_name, date_created, reference_order_number, product_id, seller_sku, product_name, supplier_name, quantity, tracking_number FROM mu_v_returninfo ORDER BY id_return DESC"
        Dim Dts As DataSet = _GetDataSet(Cmd, "ds_return_list")
        DataGridView1.DataSource = Dts.Tables(0)
        GroupBox1.Text = "Resultados: " & Dts.Tables(0).Rows.Count
    End Sub

    'The columns are generated again whenever the grid binds, so their titles are set here.
    Private Sub DataGridView1_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        Dim headers() As String = {"#DevID", "#SOiD", "Estatus", "Fecha", "PedidoCanal", "SKU", "SellerSku", "Item", "Proveedor", "Cantidad", "TrackingNumber"}
        For i = 0 To Math.Min(headers.Length, DataGridView1.Columns.Count) - 1
            DataGridView1.Columns(i).HeaderText = headers(i)
        Next
    End Sub

    'Double-click on a row opens its return, as the tracking number search does (SourceLBL 1: from this list).
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ReturnsForm.Dispose()
        ReturnsForm.SourceLBL.Text = 1
        ReturnsForm.ReturnIdTXT.Text = DataGridView1.Rows(e.RowIndex).Cells("id_return").Value
        ReturnsForm.Show()
    End Sub
End Class
