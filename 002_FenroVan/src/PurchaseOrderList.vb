Imports MySqlConnector
''' <summary>
''' Purchase order list (Compras > Listado de Compras): opens an order, and cancels one with the type and
''' reason that PurchaseOrderCancelList hands back through ex_cancel_type_id/ex_cancel_reason.
''' </summary>
Public Class PurchaseOrderList

    ''' <summary>
    ''' Filled in by PurchaseOrderCancelList while its dialog is open; Button2 reads them after
    ''' ShowDialog returns.
    ''' </summary>
    Public Property ex_cancel_type_id As Integer
    Public Property ex_cancel_reason As String

    Private Sub PurchaseOrderList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadDataGridViewPurchaseOrderList()
    End Sub

    ''' <summary>
    ''' Rebuilds the list grid from scratch on each call, newest order first by id; it runs on load
    ''' and after a cancellation.
    ''' </summary>
    Public Sub LoadDataGridViewPurchaseOrderList()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT h.purchase_order_id, s.supplier_name, h.reference, st.status_name, h.total_tax_inc, h.date_add, h.cancel_reason " &
                          "FROM purchase_order_header h LEFT JOIN supplier s ON s.supplier_id = h.supplier_id " &
                          "LEFT JOIN purchase_order_status st ON st.purchase_order_status_id = h.purchase_order_status_id ORDER BY h.purchase_order_id DESC"
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        DataGridView1.AutoGenerateColumns = False
        Dim columnas = {"purchase_order_id", "OC", "supplier_name", "Proveedor", "reference", "Referencia", "status_name", "Estatus",
                        "total_tax_inc", "Total", "date_add", "Fecha", "cancel_reason", "Motivo Cancelacion"}
        ' Fourteen entries give seven columns; column i is bound to entry 2i and titled with 2i+1,
        ' e.g. i = 6 gives cancel_reason / Motivo Cancelacion.
        DataGridView1.ColumnCount = columnas.Length / 2
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Name = columnas(2 * i)
            DataGridView1.Columns(i).HeaderText = columnas(2 * i + 1)
            DataGridView1.Columns(i).DataPropertyName = columnas(2 * i)
        Next
        DataGridView1.DataSource = _GetDataSet(cmd, "ds_po_list").Tables(0)
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        Dim f As New PurchaseOrderForm
        ' The id must be set before Show, since the form's Load reads it to fetch the header.
        f.PurchaseOrderIdTXT.Text = DataGridView1.CurrentRow.Cells("purchase_order_id").Value
        f.MdiParent = Me.MdiParent
        f.Show()
    End Sub

    ''' <summary>
    ''' Cancels the selected order: status 4 on header and lines, the cancel type, user and reason, and the
    ''' sale lines linked to it are released. Closing the dialog without a type cancels nothing.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' The id is read before the dialog opens, so the order cancelled is the one selected when
        ' the button was pressed.
        Dim purchase_order_id = DataGridView1.CurrentRow.Cells("purchase_order_id").Value
        ' Reset before the dialog so values from an earlier cancellation cannot carry over; a
        ' dialog closed without a type leaves 0 and stops at the check below.
        ex_cancel_type_id = 0
        ex_cancel_reason = ""
        PurchaseOrderCancelList.ShowDialog()
        If ex_cancel_type_id <= 0 Then
            MsgBox("Seleccione el tipo y la razon de la cancelación.", MsgBoxStyle.Exclamation, "Cancelar OC")
            Exit Sub
        End If
        ' Status 4 goes to the header and the lines first, then the cancel type, the signed-in
        ' user id and the reason are recorded, and only then are the linked sale lines released.
        _updPurchaseOrderHeaderStatus(purchase_order_id, 4)
        _updPurchaseOrderRowStatus(purchase_order_id, 4)
        _cancelPurchaseOrderHeaderStatus(purchase_order_id, ex_cancel_type_id, MDIParent1.UserID_lbl.Text, ex_cancel_reason)
        _updSaleRowtoPurchase(purchase_order_id, 0, True)
        LoadDataGridViewPurchaseOrderList()
    End Sub
End Class
