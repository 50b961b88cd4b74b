Imports MySqlConnector
''' <summary>
''' Reception of a purchase order (opened from Recepcion OC): receives the selected line into the location
''' that WarehousePurchaseOrderRecLocationList hands back through location_id, and sends the receipt of the
''' order's container to CTI CargoWise.
''' </summary>
Public Class WarehousePurchaseOrderForm

    Public Property location_id As Integer

    Public Sub LoadPurchaseOrder(purchase_order_id)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT h.purchase_order_id, s.supplier_name, h.pedimento FROM purchase_order_header h LEFT JOIN supplier s ON s.supplier_id = h.supplier_id WHERE h.purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Dim dr As DataRow = _GetDataSet(cmd, "ds_po_header").Tables(0).Rows(0)
        PurchaseOrderIdTXT.Text = dr("purchase_order_id")
        SupplierNameTXT.Text = dr("supplier_name").ToString
        ' The container number is also sent as the pedimento, so the order's pedimento is the starting value.
        ContainerTXT.Text = dr("pedimento").ToString
        location_id = 0
        LocationLBL.Text = ""
        LoadDataGridViewPurchaseOrderDetail()
    End Sub

    Private Sub LoadDataGridViewPurchaseOrderDetail()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT d.purchase_order_detail_id, d.product_id, p.seller_sku, p.product_name, d.quantity, d.quantity_rec, d.reception_date, d.invoice_nbr, " &
                          "d.invoice_amount, st.status_name FROM purchase_order_detail d LEFT JOIN product p ON p.product_id = d.product_id " &
                          "LEFT JOIN purchase_order_status st ON st.purchase_order_status_id = d.purchase_order_status_id WHERE d.purchase_order_id = @purchase_order_id ORDER BY 1"
        cmd.Parameters.AddWithValue("@purchase_order_id", PurchaseOrderIdTXT.Text)
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        DataGridView1.AutoGenerateColumns = False
        Dim columnas = {"purchase_order_detail_id", "ID", "product_id", "Producto", "seller_sku", "SKU", "product_name", "Nombre", "quantity", "Cantidad",
                        "quantity_rec", "Recibido", "reception_date", "Fecha Recepcion", "invoice_nbr", "Factura", "invoice_amount", "Importe", "status_name", "Estatus"}
        DataGridView1.ColumnCount = columnas.Length / 2
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Name = columnas(2 * i)
            DataGridView1.Columns(i).HeaderText = columnas(2 * i + 1)
            DataGridView1.Columns(i).DataPropertyName = columnas(2 * i)
        Next
        DataGridView1.DataSource = _GetDataSet(cmd, "ds_po_detail").Tables(0)
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        location_id = 0
        WarehousePurchaseOrderRecLocationList.ShowDialog()
        If location_id > 0 Then
            Dim cmd As New MySqlCommand
            cmd.CommandText = "SELECT CONCAT(reference,'/',location_name) FROM mu_v_locationinfo WHERE location_id = @location_id"
            cmd.Parameters.AddWithValue("@location_id", location_id)
            LocationLBL.Text = _execScalar(cmd)
        End If
    End Sub

    ''' <summary>Records the reception of the selected line (status 2, Recibida) with its invoice, and adds the received
    ''' pieces to the stock of the chosen location as a purchase move (type 1) of the order.</summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        If location_id <= 0 Then
            MsgBox("Seleccione la ubicación de recepción", MsgBoxStyle.Exclamation, "Recibir")
            Exit Sub
        End If
        If Not IsNumeric(QuantityRecTXT.Text) Or Not IsNumeric(InvoiceAmountTXT.Text) Then
            MsgBox("Capture la cantidad recibida y el importe de la factura", MsgBoxStyle.Critical, "Recibir")
            Exit Sub
        End If
        _updReceptionPurchaseOrderRowStatus(PurchaseOrderIdTXT.Text, DataGridView1.CurrentRow.Cells("purchase_order_detail_id").Value, 2,
                                            CInt(QuantityRecTXT.Text), InvoiceNbrTXT.Text, CDec(InvoiceAmountTXT.Text))
        _ProductStockUpdate(DataGridView1.CurrentRow.Cells("product_id").Value, CInt(QuantityRecTXT.Text), 1, PurchaseOrderIdTXT.Text, "Recepcion OC", 0, location_id,
                            "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        LoadDataGridViewPurchaseOrderDetail()
    End Sub

    ''' <summary>
    ''' Sends the order's lines as the receipt of the container; on success the order and its lines get
    ''' substatus 1 (sent), otherwise the log window shows the error.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT product_id, quantity FROM purchase_order_detail WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@purchase_order_id", PurchaseOrderIdTXT.Text)
        If _sendCtiCargowiseOC(_GetDataSet(cmd, "ds_po_items"), ContainerTXT.Text, CarrierTXT.Text, PurchaseOrderIdTXT.Text) Then
            _updPurchaseOrderHeaderStatusSendWS(PurchaseOrderIdTXT.Text, 1)
            _updPurchaseOrderRowStatusSendWS(PurchaseOrderIdTXT.Text, 1)
            MsgBox("Recepcion enviada a CTI", MsgBoxStyle.Information, "CTI CargoWise")
        Else
            WarehouseDeliveryOrderListLog.Show()
        End If
    End Sub
End Class
