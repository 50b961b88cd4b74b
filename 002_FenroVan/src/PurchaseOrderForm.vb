Imports MySqlConnector
''' <summary>
''' Purchase order (Compras > Nueva with PurchaseOrderIdTXT = 0, or opened from the purchase order list):
''' header, lines (added or merged by product; their costs update the product's cost), status.
''' </summary>
Public Class PurchaseOrderForm
    ''' <summary>
    ''' Both combos are bound before the header is read, so the stored supplier and status can be
    ''' selected by value; with id "0" the fields keep the values they already have.
    ''' </summary>
    Private Sub PurchaseOrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        With SupplierCB
            .DataSource = _GetDataSet(cmd, "ds_supplier_list").Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
        End With
        ' The same command is reused; it has no parameters yet, so only its text changes.
        cmd.CommandText = "SELECT purchase_order_status_id, status_name FROM purchase_order_status"
        With StatusCB
            .DataSource = _GetDataSet(cmd, "ds_status_list").Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "purchase_order_status_id"
        End With
        If PurchaseOrderIdTXT.Text <> "0" Then
            cmd.CommandText = "SELECT * FROM purchase_order_header WHERE purchase_order_id = @purchase_order_id"
            cmd.Parameters.AddWithValue("@purchase_order_id", PurchaseOrderIdTXT.Text)
            Dim dr As DataRow = _GetDataSet(cmd, "ds_po_header").Tables(0).Rows(0)
            SupplierCB.SelectedValue = dr("supplier_id")
            StatusCB.SelectedValue = dr("purchase_order_status_id")
            CompanyIdTXT.Text = dr("company_id").ToString
            PurchaseTypeIdTXT.Text = dr("purchase_type_id").ToString
            PaymentFormTXT.Text = dr("payment_form").ToString
            ReferenceTXT.Text = dr("reference").ToString
            NumberDaoTXT.Text = dr("number_dao").ToString
            PedimentoTXT.Text = dr("pedimento").ToString
            ' A null appointment date leaves the picker at its current value instead of assigning
            ' DBNull.
            If Not IsDBNull(dr("appointment_date")) Then AppointmentDateDTP.Value = dr("appointment_date")
            AppointmentContactTXT.Text = dr("appointment_contact").ToString
            CommentsTXT.Text = dr("comments").ToString
        End If
        ' The lines grid is loaded in both cases; for a new order it queries purchase_order_id 0.
        LoadDataGridViewPurchaseOrderDetail()
    End Sub

    ''' <summary>
    ''' Rebuilds the lines grid from scratch on every call; it runs after load and after each add,
    ''' update or status change, so the grid shows what is stored.
    ''' </summary>
    Public Sub LoadDataGridViewPurchaseOrderDetail()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT d.purchase_order_detail_id, d.product_id, p.seller_sku, p.product_name, d.quantity, d.unit_cost_tax_inc, d.unit_cost_tax_exc, d.discount, " &
                          "d.linio_order_number, d.purchase_type, st.status_name FROM purchase_order_detail d LEFT JOIN product p ON p.product_id = d.product_id " &
                          "LEFT JOIN purchase_order_status st ON st.purchase_order_status_id = d.purchase_order_status_id WHERE d.purchase_order_id = @purchase_order_id ORDER BY 1"
        cmd.Parameters.AddWithValue("@purchase_order_id", PurchaseOrderIdTXT.Text)
        ' Columns and data source are cleared and autogeneration turned off, so repeated loads
        ' neither stack columns nor add query fields beyond the eleven listed.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        DataGridView1.AutoGenerateColumns = False
        ' Quantity, costs, discount and reference can be edited in the grid and saved with "Actualizar Partidas".
        Dim columnas = {"purchase_order_detail_id", "ID", "product_id", "Producto", "seller_sku", "SKU", "product_name", "Nombre", "quantity", "Cantidad",
                        "unit_cost_tax_inc", "Costo c/IVA", "unit_cost_tax_exc", "Costo s/IVA", "discount", "Desc. %", "linio_order_number", "Referencia",
                        "purchase_type", "Tipo", "status_name", "Estatus"}
        ' The array holds field/header pairs, 22 entries, so 11 columns; column i takes its name
        ' and bound field from entry 2i and its title from 2i+1, e.g. i = 4 gives quantity /
        ' Cantidad.
        DataGridView1.ColumnCount = columnas.Length / 2
        For i = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).Name = columnas(2 * i)
            DataGridView1.Columns(i).HeaderText = columnas(2 * i + 1)
            DataGridView1.Columns(i).DataPropertyName = columnas(2 * i)
            ' Only indices 4 to 8 stay writable: quantity, both costs, discount and
            ' linio_order_number; ID, product, SKU, name, type and status are read-only.
            DataGridView1.Columns(i).ReadOnly = Not {4, 5, 6, 7, 8}.Contains(i)
        Next
        ' Binding happens after the columns exist, so each cell fills through its
        ' DataPropertyName.
        DataGridView1.DataSource = _GetDataSet(cmd, "ds_po_detail").Tables(0)
        DataGridView1.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Writes the header: a new order when PurchaseOrderIdTXT is 0, otherwise every editable field, with the
    ''' totals of its lines.
    ''' </summary>
    Private Sub SavePurchaseOrderHeader()
        Dim cmd As New MySqlCommand
        ' IFNULL makes an order without lines total 0 and 0 instead of null; e.g. one line of 3
        ' units at 116 and 100 gives 348 and 300.
        cmd.CommandText = "SELECT IFNULL(SUM(quantity * unit_cost_tax_inc), 0), IFNULL(SUM(quantity * unit_cost_tax_exc), 0) FROM purchase_order_detail WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@purchase_order_id", PurchaseOrderIdTXT.Text)
        Dim totals As DataRow = _GetDataSet(cmd, "ds_po_totals").Tables(0).Rows(0)
        If PurchaseOrderIdTXT.Text = "0" Then
            ' The new id returned is written back into PurchaseOrderIdTXT, so later saves take the
            ' update branch and lines can be added.
            PurchaseOrderIdTXT.Text = _addPurchaseOderHeader(CompanyIdTXT.Text, totals(0), totals(1), SupplierCB.SelectedValue, ReferenceTXT.Text, CommentsTXT.Text, NumberDaoTXT.Text,
                                                             PedimentoTXT.Text, PurchaseTypeIdTXT.Text, PaymentFormTXT.Text, AppointmentDateDTP.Value, AppointmentContactTXT.Text)
            ' Only the combo is set to 1 here; the header row itself is written by
            ' _addPurchaseOderHeader.
            StatusCB.SelectedValue = 1
        Else
            _updPurchaseOrderHeader(CompanyIdTXT.Text, totals(0), totals(1), SupplierCB.SelectedValue, ReferenceTXT.Text, CommentsTXT.Text, NumberDaoTXT.Text, PedimentoTXT.Text,
                                    PurchaseTypeIdTXT.Text, PurchaseOrderIdTXT.Text, PaymentFormTXT.Text, AppointmentDateDTP.Value, AppointmentContactTXT.Text)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Without a supplier selected nothing is saved or created.
        If SupplierCB.SelectedValue Is Nothing Then
            MsgBox("Seleccione un proveedor", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        SavePurchaseOrderHeader()
        MsgBox("Orden de compra guardada: " & PurchaseOrderIdTXT.Text, MsgBoxStyle.Information, "Orden de Compra")
    End Sub

    ''' <summary>
    ''' Adds a line (merged into the existing line of the same product) and, with a sale line id, links that
    ''' sale line to this order.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Lines need an order id, so a new order must be saved first to get one.
        If PurchaseOrderIdTXT.Text = "0" Then
            MsgBox("Guarde primero la orden de compra", MsgBoxStyle.Exclamation, "Agregar")
            Exit Sub
        End If
        ' All five fields must be numeric; Or evaluates every check, and any failure stops before
        ' a conversion below could throw.
        If Not IsNumeric(ProductIdTXT.Text) Or Not IsNumeric(QuantityTXT.Text) Or Not IsNumeric(CostTaxIncTXT.Text) Or Not IsNumeric(CostTaxExcTXT.Text) Or Not IsNumeric(DiscountTXT.Text) Then
            MsgBox("Capture producto, cantidad, costos y descuento", MsgBoxStyle.Critical, "Agregar")
            Exit Sub
        End If
        _addPurchaseOrderRow(CInt(QuantityTXT.Text), CDec(CostTaxIncTXT.Text), CDec(CostTaxExcTXT.Text), PurchaseTypeIdTXT.Text, PurchaseOrderIdTXT.Text, ProductIdTXT.Text, 0,
                             LineReferenceTXT.Text, "", CDec(DiscountTXT.Text), 1)
        ' A numeric sale line id links that sale line to this order after the line is added;
        ' otherwise only the line is added.
        If IsNumeric(SaleDetailIdTXT.Text) Then
            _updSaleRowtoPurchase(PurchaseOrderIdTXT.Text, SaleDetailIdTXT.Text, False)
        End If
        ' The header totals are recomputed from the stored lines before the grid reloads, so the
        ' header matches the new or merged line.
        SavePurchaseOrderHeader()
        LoadDataGridViewPurchaseOrderDetail()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Every grid row is written back with its current cell values, edited or not, identified
        ' by its detail id.
        For Each row As DataGridViewRow In DataGridView1.Rows
            _updPurchaseOrderRow(row.Cells("quantity").Value, row.Cells("unit_cost_tax_inc").Value, row.Cells("unit_cost_tax_exc").Value, row.Cells("purchase_type").Value,
                                 PurchaseOrderIdTXT.Text, row.Cells("product_id").Value, row.Cells("purchase_order_detail_id").Value, row.Cells("discount").Value,
                                 row.Cells("linio_order_number").Value)
        Next
        ' Totals are recalculated after all rows are written, so edited quantities and costs reach
        ' the header.
        SavePurchaseOrderHeader()
        LoadDataGridViewPurchaseOrderDetail()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Nothing happens for an unsaved order or when no status is selected.
        If PurchaseOrderIdTXT.Text = "0" Or StatusCB.SelectedValue Is Nothing Then
            Exit Sub
        End If
        ' The chosen status goes first to the header and then to the lines, and the grid reload
        ' shows it in the Estatus column.
        _updPurchaseOrderHeaderStatus(PurchaseOrderIdTXT.Text, StatusCB.SelectedValue)
        _updPurchaseOrderRowStatus(PurchaseOrderIdTXT.Text, StatusCB.SelectedValue)
        LoadDataGridViewPurchaseOrderDetail()
    End Sub
End Class
