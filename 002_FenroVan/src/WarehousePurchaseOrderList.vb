Imports MySqlConnector
''' <summary>
''' Purchase orders to receive (Almacen > Recepcion OC): assigns the route operator that
''' WarehouseOperadorEnRuta hands back through operator_id, and opens the reception of an order.
''' </summary>
Public Class WarehousePurchaseOrderList

    ''' <summary>
    ''' This stays 0 unless the operator dialog sets it while it is open. Zero or less means no
    ''' operator was chosen.
    ''' </summary>
    Public Property operator_id As Integer

    Private Sub WarehousePurchaseOrderList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadDataGridViewPurchaseOrderList()
    End Sub

    ''' <summary>Every order not cancelled (status 4), newest first.</summary>
    Public Sub LoadDataGridViewPurchaseOrderList()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT h.purchase_order_id, s.supplier_name, h.reference, h.pedimento, h.appointment_date, o.fullname, st.status_name " &
                          "FROM purchase_order_header h LEFT JOIN supplier s ON s.supplier_id = h.supplier_id LEFT JOIN operator o ON o.operador_id = h.operator_id " &
                          "LEFT JOIN purchase_order_status st ON st.purchase_order_status_id = h.purchase_order_status_id " &
                          "WHERE h.purchase_order_status_id <> 4 ORDER BY h.purchase_order_id DESC"
        ' The columns and the source are cleared first, so the list can be reloaded after an
        ' operator change without stacking a second set of columns.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        DataGridView1.AutoGenerateColumns = False
        ' The entries come in pairs of query column and header. The even entries name and bind
        ' each column, and the odd ones give its header, so 14 entries make 7 columns. Each even
        ' entry must match a column of the SELECT.
        Dim columnas = {"purchase_order_id", "OC", "supplier_name", "Proveedor", "reference", "Referencia", "pedimento", "Pedimento",
                        "appointment_date", "Cita", "fullname", "Operador", "status_name", "Estatus"}
        DataGridView1.ColumnCount = columnas.Length / 2
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Name = columnas(2 * i)
            DataGridView1.Columns(i).HeaderText = columnas(2 * i + 1)
            DataGridView1.Columns(i).DataPropertyName = columnas(2 * i)
        Next
        DataGridView1.DataSource = _GetDataSet(cmd, "ds_po_reception_list").Tables(0)
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        operator_id = 0
        ' ShowDialog blocks until the dialog closes, so operator_id is read only after a choice or
        ' a cancel.
        WarehouseOperadorEnRuta.ShowDialog()
        If operator_id > 0 Then
            _updPurchaseOrderOperator(DataGridView1.CurrentRow.Cells("purchase_order_id").Value, operator_id)
            ' The reload makes the grid show the operator's name from the join.
            LoadDataGridViewPurchaseOrderList()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        ' The default instance is filled before it is shown. Choosing another order reloads that
        ' same window rather than opening a second one.
        WarehousePurchaseOrderForm.LoadPurchaseOrder(DataGridView1.CurrentRow.Cells("purchase_order_id").Value)
        WarehousePurchaseOrderForm.Show()
        WarehousePurchaseOrderForm.MdiParent = Me.MdiParent
    End Sub
End Class
