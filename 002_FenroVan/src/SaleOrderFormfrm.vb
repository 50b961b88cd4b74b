' Builds a sales order form that either starts a new order or edits an existing one. On load it
' fills the customer, carrier, order type and supplier combo boxes from MySQL and defines a
' ten-column product grid. When SourceLBL is not 1, it also reads the stored header and detail
' lines for TxtSaleOrderId. Products are added from a seller SKU autocomplete box that follows the
' chosen supplier, with cost values taken from the purchase order whose reference matches the
' sale's reference number. Editing a quantity or price recomputes margin and line total, and
' _Totals refreshes the form totals after every add, edit or removal. Saving writes the header and
' then each line as an insert or an update; for order type 2 it also creates a purchase order
' priced from the c3 column. LblLoadComplete becomes 1 only at the end of loading, which keeps the
' combo change handlers from reacting to the initial data binding.
Imports MySqlConnector
Imports Telerik.WinControls

Public Class SaleOrderFormfrm
    ''' <summary>
    ''' Set to False at the end of loading and again on every change of TxtExtendedPrice.
    ''' </summary>
    Dim AgregoPago As Boolean
    Dim dtPagos As DataTable
    ''' <summary>
    ''' Binds all lookup lists first, then defines the grid. Only then does it load an existing
    ''' order, because the header values are applied as SelectedValue on the already bound combos
    ''' and the detail rows need the named grid columns.
    ''' </summary>
    Private Sub SaleOrderFormfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '' LOAD CUSTOMERS LIST by -----------------------------------------------------------------------------------------------
        Dim cmd1 As New MySqlCommand
        ' Customers of grouptype 2 are the default list. CBSaleOrderType_id_SelectedIndexChanged
        ' swaps in grouptype 1 when order type 2 is chosen after loading.
        cmd1.CommandText = "SELECT customer_id, customer_name FROM customer WHERE grouptype = 2 AND enable = 1 ORDER BY 2;"
        Dim _customers As DataSet = _GetDataSet(cmd1, "ds_customer_list")
        With Me.CBCustomer_id
            .DataSource = _customers.Tables(0)
            .DisplayMember = "customer_name"
            .ValueMember = "customer_id"
            .SelectedIndex = 0
        End With

        ' LOAD CARRIER LIST ------------------------------------------------------------------------------------------------

        Dim cmdct As New MySqlCommand
        With cmdct
            .CommandText = "SELECT carrier_id, carrier_name FROM carrier ORDER BY 2"
        End With

        ' Carriers are listed by name. Whatever sorts first becomes the default selection.
        Dim dssct As DataSet = ModelMain._GetDataSet(cmdct, "ds_carrier_list")

        With Me.CBCarrier_id
            .DataSource = dssct.Tables(0)
            .DisplayMember = "carrier_name"
            .ValueMember = "carrier_id"
            .SelectedIndex = 0
        End With

        ' LOAD SALE ORDER TYPE LIST-----------------------------------------------------------------------------------------------

        Dim cmds As New MySqlCommand
        With cmds
            .CommandText = "SELECT sale_order_type_id, order_sale_name FROM sale_order_type ORDER BY 2"
        End With
        Dim dtb As DataSet = ModelMain._GetDataSet(cmds, "ds_sale_order_type_list")
        With Me.CBSaleOrderType_id
            .DataSource = dtb.Tables(0)
            .DisplayMember = "order_sale_name"
            .ValueMember = "sale_order_type_id"
            .SelectedIndex = 0
        End With

        ' LOAD SUPPLIER LIST -----------------------------------------------------------------------------------------------
        Dim cmdc As New MySqlCommand
        With cmdc
            ' Adds a row with id 0 as the "choose an option" entry. ORDER BY 2 sorts it by name
            ' together with the real suppliers, so it sits at index 0 only if its text sorts
            ' first.
            .CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        End With

        Dim dssc As DataSet = ModelMain._GetDataSet(cmdc, "ds_supplier_list")

        With Me.CBSupplier_id
            .DataSource = dssc.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            ' Selecting index 0 here happens while LblLoadComplete is not yet 1, so no
            ' autocomplete list is built until the user changes supplier.
            .SelectedIndex = 0
        End With

        '' LOAD GRID COLUMNS -------------------------------------------------------------------------------------------------
        Me.DataGridView1.AutoGenerateColumns = False
        ' Ten columns match the ten-element string arrays added by _LoadProductListbySO and
        ' TxtSearchSellerSku_KeyDown, in the same order.
        Me.DataGridView1.ColumnCount = 10
        Me.DataGridView1.Columns(0).Name = "product_id"
        Me.DataGridView1.Columns(0).HeaderText = "SKU"
        Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridView1.Columns(0).ReadOnly = True
        Me.DataGridView1.Columns(1).Name = "seller_sku"
        Me.DataGridView1.Columns(1).HeaderText = "SellerSKU"
        Me.DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridView1.Columns(1).ReadOnly = True
        Me.DataGridView1.Columns(2).Name = "product_name"
        Me.DataGridView1.Columns(2).HeaderText = "Producto"
        Me.DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.DataGridView1.Columns(2).ReadOnly = True
        Me.DataGridView1.Columns(3).Name = "quantity"
        Me.DataGridView1.Columns(3).HeaderText = "Cantidad"
        ' Quantity (3) and price (5) are the only columns left editable, and they are the two that
        ' trigger recalculation in CellEndEdit.
        Me.DataGridView1.Columns(4).Name = "cost"
        Me.DataGridView1.Columns(4).HeaderText = "Costo U."
        Me.DataGridView1.Columns(4).ReadOnly = True
        Me.DataGridView1.Columns(5).Name = "price"
        Me.DataGridView1.Columns(5).HeaderText = "Precio U."
        Me.DataGridView1.Columns(6).Name = "margin"
        Me.DataGridView1.Columns(6).HeaderText = "Margen U."
        Me.DataGridView1.Columns(6).ReadOnly = True
        Me.DataGridView1.Columns(7).Name = "total"
        Me.DataGridView1.Columns(7).HeaderText = "Total"
        Me.DataGridView1.Columns(7).ReadOnly = True
        Me.DataGridView1.Columns(8).Name = "sale_order_detail_id"
        Me.DataGridView1.Columns(8).HeaderText = "Linea"
        Me.DataGridView1.Columns(8).ReadOnly = True
        ' c3 holds the per-unit value that becomes the unit price of the automatic purchase order
        ' lines when the order type is 2.
        Me.DataGridView1.Columns(9).Name = "c3"
        Me.DataGridView1.Columns(9).HeaderText = "c3"
        Me.DataGridView1.Columns(9).ReadOnly = True

        ' A SourceLBL of 1 means a new order, so nothing is preloaded. Any other value loads the
        ' order whose id is in TxtSaleOrderId.
        If Me.SourceLBL.Text = 1 Then
        Else
            ' Cargamos las ordenes de venta existentes

            Dim _sale_order_id As Integer

            Dim cmdso As New MySqlCommand
            ' CInt throws if TxtSaleOrderId does not hold a number, so the caller must fill it
            ' before showing the form for an existing order.
            _sale_order_id = CInt(Me.TxtSaleOrderId.Text)

            With cmdso
                ' Every join is an inner join. A header lacking a matching customer, user, order
                ' type, payment, status or carrier row returns no rows, and Rows(0) below then
                ' fails.
                .CommandText = "select `merchantu`.`sale_order_header`.`sale_order_id`          AS `sale_order_id`,
           `merchantu`.`sale_order_header`.`customer_id`            AS `customer_id`,
           `merchantu`.`customer`.`customer_name`                   AS `customer_name`,
           `merchantu`.`customer`.`customer_phone`                  AS `customer_phone`,
           `merchantu`.`customer`.`customer_address1`               AS `customer_address1`,
           `merchantu`.`customer`.`customer_address2`               AS `customer_address2`,
           `merchantu`.`customer`.`customer_address3`               AS `customer_address3`,
           `merchantu`.`customer`.`customer_taxid`                  AS `customer_taxid`,
           `merchantu`.`customer`.`grouptype`                       AS `grouptype`,
           `merchantu`.`sale_order_header`.`user_id`                AS `user_id`,
           `merchantu`.`user`.`user_name`                           AS `user_name`,
           `merchantu`.`sale_order_header`.`sale_order_type_id`     AS `sale_order_type_id`,
           `merchantu`.`sale_order_type`.`order_sale_name`          AS `sale_order_type_name`,
           `merchantu`.`sale_order_header`.`payment_id`             AS `payment_id`,
           `merchantu`.`sale_order_payment_list`.`payment_name`     AS `payment_name`,
           `merchantu`.`sale_order_header`.`sale_order_status_id`   AS `sale_order_status_id`,
           `merchantu`.`sale_order_status`.`status_name`            AS `status_name`,
           `merchantu`.`sale_order_header`.`carrier_id`             AS `carrier_id`,
           `merchantu`.`carrier`.`carrier_name`                     AS `carrier_name`,
           `merchantu`.`sale_order_header`.`date_add`               AS `date_add`,
           `merchantu`.`sale_order_header`.`shipping_recipient`     AS `shipping_recipient`,
           `merchantu`.`sale_order_header`.`shipping_address1`      AS `shipping_address1`,
           `merchantu`.`sale_order_header`.`shipping_address2`      AS `shipping_address2`,
           `merchantu`.`sale_order_header`.`shipping_city`          AS `shipping_city`,
           `merchantu`.`sale_order_header`.`shipping_zipcode`       AS `shipping_zipcode`,
           `merchantu`.`sale_order_header`.`shipping_phone`         AS `shipping_phone`,
           `merchantu`.`sale_order_header`.`shipping_cost`          AS `shipping_cost`,
           `merchantu`.`sale_order_header`.`comments`               AS `comments`,
           `merchantu`.`sale_order_header`.`linio_order_number`     AS `linio_order_number`,
           `merchantu`.`sale_order_header`.`ml_order_number`        AS `ml_order_number`,
           `merchantu`.`sale_order_header`.`reference_order_number` AS `reference_order_number`,
           `merchantu`.`sale_order_header`.`shipment_provider`      AS `shipment_provider`,
           `merchantu`.`sale_order_header`.`shipping_status`        AS `shipping_status`,
           `merchantu`.`sale_order_header`.`shipping_substatus`     AS `shipping_substatus`,
           `merchantu`.`sale_order_header`.`tracking_number`        AS `tracking_number`,
           `merchantu`.`sale_order_header`.`total_price_tax_inc`    AS `total_price_tax_inc`
    from `merchantu`.`sale_order_header` join `merchantu`.`customer` on `merchantu`.`sale_order_header`.`customer_id` = `merchantu`.`customer`.`customer_id` join `merchantu`.`user` on `merchantu`.`sale_order_header`.`user_id` = `merchantu`.`user`.`user_id` join `merchantu`.`sale_order_type` on
          `merchantu`.`sale_order_header`.`sale_order_type_id` =
          `merchantu`.`sale_order_type`.`sale_order_type_id` join `merchantu`.`sale_order_payment_list` on
          `merchantu`.`sale_order_payment_list`.`payment_id` = `merchantu`.`sale_order_header`.`payment_id` join `merchantu`.`sale_order_status` on 
          `merchantu`.`sale_order_status`.`sale_order_status_id` = `merchantu`.`sale_order_header`.`sale_order_status_id`
            join `merchantu`.`carrier` on `merchantu`.`carrier`.`carrier_id` = `merchantu`.`sale_order_header`.`carrier_id` WHERE sale_order_header.sale_order_id = " & _sale_order_id
            End With
            ' Only the first row is used; the WHERE on the primary key yields at most one.
            Dim dtoh As DataTable = ModelMain._GetDataTable(cmdso)

            ' Ponemos Valores en los Campos
            Me.CBCarrier_id.SelectedValue = dtoh.Rows(0)("carrier_id")
            ' Setting the order type here raises SelectedIndexChanged, but its LblLoadComplete
            ' guard stops the customer list from being reloaded during loading.
            Me.CBSaleOrderType_id.SelectedValue = dtoh.Rows(0)("sale_order_type_id")
            Me.CBCustomer_id.SelectedValue = dtoh.Rows(0)("customer_id")
            ' The text boxes are assigned the raw column values. A NULL comment or reference turns
            ' into DBNull, which cannot convert implicitly to String.
            Me.TxtComments.Text = dtoh.Rows(0)("comments")
            Me.TxtReferenceOrderNumber.Text = dtoh.Rows(0)("reference_order_number")
            Me.TxtDateCreated.Text = dtoh.Rows(0)("date_add").ToString
            Me.TextBox11.Text = dtoh.Rows(0)("status_name").ToString
            ' This stored total is shown only briefly: when detail rows exist,
            ' _LoadProductListbySO calls _Totals, which replaces it with the sum of the grid's
            ' total column.
            Me.TxtExtendedPrice.Text = dtoh.Rows(0)("total_price_tax_inc")


            ' Detail rows are added after the header, so their sale_order_detail_id values mark
            ' them for update rather than insert when saved.
            _LoadProductListbySO()
        End If

        ' Marking load as complete last lets the supplier and order type handlers run only for
        ' changes the user makes.
        Me.LblLoadComplete.Text = 1
        AgregoPago = False
    End Sub

    ''' <summary>
    ''' Fills the grid with the saved lines of the current order. It maps cost_tax_exc to cost and
    ''' sale_unit_price_tax_exc to price. Margin and total start at 0 and c3 starts at "0.0" until a
    ''' quantity or price cell is edited.
    ''' </summary>
    Private Sub _LoadProductListbySO()
        Dim _sale_order_id_text As Integer
        Dim RecordCount As Integer
        Dim cmdp As New MySqlCommand
        Dim row As String()

        _sale_order_id_text = CInt(Me.TxtSaleOrderId.Text)

        ' The view row carries sale_order_detail_id, which goes into the hidden "Linea" column and
        ' tells Button1_Click to update the existing line.
        cmdp.CommandText = "SELECT * FROM v_getSaleOrderDetailList2 WHERE sale_order_id = " & _sale_order_id_text
        Dim dssd As DataSet = ModelMain._GetDataSet(cmdp, "ds_purchasedetail_list")
        RecordCount = dssd.Tables(0).Rows.Count
        If RecordCount > 0 Then
            Me.GroupBox3.Text = "Resultado: " & RecordCount & " registros"
            For i2 As Integer = 0 To dssd.Tables(0).Rows.Count - 1
                ' The array order must follow the column order set up in the Load handler: SKU,
                ' seller SKU, name, quantity, cost, price, margin, total, line id, c3.
                row = New String() {dssd.Tables(0).Rows(i2)("product_id"), dssd.Tables(0).Rows(i2)("seller_sku"), dssd.Tables(0).Rows(i2)("product_name"), dssd.Tables(0).Rows(i2)("quantity"), dssd.Tables(0).Rows(i2)("cost_tax_exc"), dssd.Tables(0).Rows(i2)("sale_unit_price_tax_exc"), 0, 0, dssd.Tables(0).Rows(i2)("sale_order_detail_id"), "0.0"}
                Me.DataGridView1.Rows.Add(row)
            Next
            ' Recomputes the labels from the new rows. Since each loaded row has total 0,
            ' TxtExtendedPrice shows 0.00 until lines are edited.
            _Totals()
        Else
            Me.GroupBox3.Text = "Resultado: 0"
            ' An existing order with no detail lines leaves the grid empty and only shows this
            ' message.
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closes the form by disposing it, without saving anything.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the autocomplete entries as "seller_sku *product_id -&gt; product_name".
    ''' TxtSearchSellerSku_KeyDown passes the chosen text to _ScrapBetween with the markers "*" and
    ''' " -", so the product_id must stay between them.
    ''' </summary>
    Private Sub LoadProductListSuggestBySellerSku(supplier_id As String)   ' LOADING PRODUCT LIST FOR AUTOCOMPLET  SELLER SKU TEXTBOX
        Dim cmdp As New MySqlCommand
        cmdp.CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.product_real_cost, a.supplier_id, a.supplier_name FROM v_getProductListFull_2 AS a WHERE a.active = 1 AND a.supplier_id = @supplier_id"
        ' The supplier id is bound as a parameter; the placeholder supplier 0 simply returns
        ' whatever rows match id 0.
        cmdp.Parameters.AddWithValue("@supplier_id", supplier_id)

        Dim dssp As DataSet = ModelMain._GetDataSet(cmdp, "ds_product_list")
        Dim autos As AutoCompleteStringCollection = New AutoCompleteStringCollection()
        Dim i1 As Integer
        For i1 = 0 To dssp.Tables(0).Rows.Count - 1

            autos.Add(dssp.Tables(0).Rows(i1)("seller_sku").ToString & " *" & dssp.Tables(0).Rows(i1)("product_id").ToString & " -> " & dssp.Tables(0).Rows(i1)("product_name").ToString)
        Next

        With Me.TxtSearchSellerSku
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = autos
            ' Suggest mode only proposes entries. The user must pick one, or type the marker
            ' format, for the Enter handler to find a product id.
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
    End Sub

    Private Sub CBSupplier_id_SelectedValueChanged(sender As Object, e As EventArgs) Handles CBSupplier_id.SelectedValueChanged
        ' The guard skips the change events raised while the combo is being bound and set to index
        ' 0 during load.
        If Me.LblLoadComplete.Text = 1 Then
            Call LoadProductListSuggestBySellerSku(Me.CBSupplier_id.SelectedValue.ToString)
        End If
    End Sub


    Private Sub TxtSearchSellerSku_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchSellerSku.KeyDown
        ' Only Enter adds a product. Other keys are left to the autocomplete.
        If e.KeyCode = Keys.Enter Then
            Dim _seller_sku As String
            Dim cmdp As New MySqlCommand
            Dim cmdc As New MySqlCommand
            ' Despite the variable name, this holds the product_id found between "*" and " -" in
            ' the autocomplete text.
            _seller_sku = ModelMain._ScrapBetween(Me.TxtSearchSellerSku.Text, "*", " -")

            ' Finds the product by id. The query is by product_id, not seller SKU, so free-typed
            ' text without the markers finds nothing.
            cmdp.CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
            cmdp.Parameters.AddWithValue("@product_id", _seller_sku)
            Dim dssp As DataSet = ModelMain._GetDataSet(cmdp, "ds_product_info")
            Dim RecordCount As Integer = dssp.Tables(0).Rows.Count
            If RecordCount > 0 Then
            Else
                Me.GroupBox3.Text = "0 Items"
                MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
                Exit Sub
            End If

            ' Costing comes from purchase order lines for the same product on a purchase order
            ' whose reference equals this sale's reference number. Orders with status 4 are
            ' excluded.
            cmdc.CommandText = "SELECT
	                                        a.purchase_order_id,
	                                        a.reference,
	                                        b.product_id,
	                                        b.quantity,
                                            b.c1,
	                                        b.c2,
                                            b.c3,
	                                        b.exchange_type 
                                        FROM
	                                        purchase_order_header AS a
	                                        INNER JOIN purchase_order_detail AS b ON a.purchase_order_id = b.purchase_order_id
                                        WHERE a.reference = @reference AND b.product_id = @product_id AND a.purchase_order_status_id<>4"
            ' The reference number must be filled in before scanning products; otherwise no
            ' costing row matches and the product is not added.
            cmdc.Parameters.AddWithValue("@reference", TxtReferenceOrderNumber.Text)
            cmdc.Parameters.AddWithValue("@product_id", _seller_sku)
            Dim dssc As DataSet = ModelMain._GetDataSet(cmdc, "ds_product_cost")
            RecordCount = dssc.Tables(0).Rows.Count
            If RecordCount > 0 Then
            Else
                MsgBox("No se encontro costeo de producto con ese contenedor", MsgBoxStyle.Critical, "Sin resultados")
                Exit Sub
            End If

            Dim row As String()
            Dim rowp As DataRow = dssp.Tables(0).Rows(0)
            ' If several purchase orders match, only the first returned row supplies c1, c2 and
            ' c3.
            Dim rowc As DataRow = dssc.Tables(0).Rows(0)
            ' New lines start with quantity 1, cost from c1, price from c2, margin and total 0,
            ' and line id 0. Line id 0 makes Button1_Click insert them as new detail rows.
            row = New String() {rowp("product_id"), rowp("seller_sku"), rowp("product_name"), 1, rowc("c1"), rowc("c2"), 0, 0, 0, rowc("c3")}
            Me.DataGridView1.Rows.Add(row)
            ' Line count and pieces update right away, but the new row's total stays 0 until its
            ' quantity or price is edited.
            _Totals()
            ' Clears the box and keeps focus so the next product can be entered at once.
            Me.TxtSearchSellerSku.Text = ""
            Me.TxtSearchSellerSku.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes margin and line total when a quantity (index 3) or price (index 5) cell loses
    ''' edit mode, always working on the current row.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim _cost, _price, _margin, _total As Decimal
        Dim _qty As Integer
        If e.ColumnIndex = 3 Or e.ColumnIndex = 5 Then
            _qty = DataGridView1.CurrentRow.Cells("quantity").Value
            _price = DataGridView1.CurrentRow.Cells("price").Value
            _cost = DataGridView1.CurrentRow.Cells("cost").Value
            ' The price > 0 guard keeps the margin division from dividing by zero; a zero price
            ' leaves margin and total unchanged.
            If _price > 0 Then
                ' Margin is profit as a share of price. For price 120 and cost 90: (120 - 90) /
                ' 120 = 0.25, times 100 = 25.00.
                _margin = ((_price - _cost) / _price)
                _margin = _margin * 100
                DataGridView1.CurrentRow.Cells("margin").Value = _margin.ToString("0,0.00")

                ' Margins of 10 or less are highlighted yellow. For example, price 100 and cost 95
                ' gives 5.00, which turns yellow.
                If _margin > 10 Then
                    DataGridView1.CurrentRow.Cells("margin").Style.BackColor = Color.White
                Else
                    DataGridView1.CurrentRow.Cells("margin").Style.BackColor = Color.Yellow
                End If


                ' The margin is already written before these checks, so a rejected edit still
                ' shows the new margin while the old total remains.
                If _qty <= 0 Or IsNothing(_qty) = True Then
                    MsgBox("Escriba la cantidad de piezas de este articulo", MsgBoxStyle.Critical, "error")
                    Exit Sub
                End If

                If _price <= 0 Or IsNothing(_price) = True Then
                    MsgBox("Escriba el precio unitario este articulo", MsgBoxStyle.Critical, "error")
                    Exit Sub
                End If
                ' Validar precios si es LIV cost + ship is the cost
                If _price < _cost Then
                    MsgBox("No puedes vender por debajo del costo", MsgBoxStyle.Critical, "error")
                    Exit Sub
                End If
                ' Line total is quantity times unit price; for example, 3 pieces at 120 gives
                ' 360.00.
                _total = _qty * _price
                DataGridView1.CurrentRow.Cells("total").Value = _total.ToString("0,0.00")
                _Totals()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sums every grid row to refresh the sale total, the cost and c3 labels, and the group box
    ''' caption of lines and pieces.
    ''' </summary>
    Private Sub _Totals()


        Dim _qtyt, _reglast As Integer
        _reglast = 0
        Dim _totalt, _costt, _c3 As Decimal
        For I As Integer = 0 To DataGridView1.Rows.Count - 1
            _reglast = _reglast + 1                                                                 ' Sumamos las lineas de envio
            ' Cell values are added with implicit conversion, so an empty cell in any summed
            ' column makes this loop throw.
            _qtyt = _qtyt + DataGridView1.Rows(I).Cells("quantity").Value                           ' Sumamos las piezas de envio
            _totalt = _totalt + DataGridView1.Rows(I).Cells("total").Value                          ' Sumamos el precio de venta total
            ' Cost is summed per row without multiplying by quantity. Rows with cost 10 x 3 and
            ' cost 20 x 1 give a cost total of 30.
            _costt = _costt + DataGridView1.Rows(I).Cells("cost").Value
            _c3 = _c3 + DataGridView1.Rows(I).Cells("c3").Value
        Next
        ' The formatted total here is read back with CDec by Button1_Click, so it is both display
        ' and saved value.
        Me.TxtExtendedPrice.Text = _totalt.ToString("0,0.00")
        Me.TotalCostTaxIncLBL.Text = _costt
        Me.TotalC3CostLbl.Text = _c3
        ' Uses the singular "Linea" for 0 or 1 line and "Lineas" for more; for example, 2 rows
        ' with 5 pieces reads "2 Lineas 5 Piezas".
        If _reglast > 0 Then
            If _reglast = 1 Then
                Me.GroupBox3.Text = _reglast & " Linea " & _qtyt & " Piezas"
            ElseIf _reglast > 1 Then
                Me.GroupBox3.Text = _reglast & " Lineas " & _qtyt & " Piezas"
            End If
        Else
            Me.GroupBox3.Text = _reglast & " Linea " & _qtyt & " Piezas"
        End If
    End Sub

    Private Sub DataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        ' Keeps the totals in step when the user deletes grid rows.
        _Totals()
    End Sub

    ''' <summary>
    ''' Saves the order: validates the reference, writes or updates the header, then inserts or
    ''' updates each grid line. For order type 2 it also creates a purchase order. Any exception
    ''' thrown along the way ends in the message box of the Catch block.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim _user_id, _sale_currency_id, _carrier_id, _customer_branch_id, _so_type_id, _customer_id, _quote_id As Integer
            Dim _comments, _ref_so, _shipment_provider, _shipping_recipient, _shipping_address1, _shipping_address2, _sale_shipping_cost As String
            Dim _shipping_city, _shipping_zipcode, _shipping_phone, _shipping_state, _tracking_number, _shipping_status As String
            Dim _so_header_id As Integer
            Dim _total_price_tax_incl, _sale_devoluciones As Decimal
            ' Establecer las variables
            _user_id = CInt(MDIParent1.UserID_lbl.Text)
            _sale_currency_id = 1
            _customer_branch_id = 1
            _so_type_id = CType(Me.CBSaleOrderType_id.SelectedValue, Integer)
            _customer_id = CType(Me.CBCustomer_id.SelectedValue, Integer)
            ' Shipping data is not entered on this form, so fixed values are sent for all shipping
            ' fields.
            _shipping_state = "US"
            _carrier_id = CType(Me.CBCarrier_id.SelectedValue, Integer)
            _comments = Me.TxtComments.Text
            _ref_so = Me.TxtReferenceOrderNumber.Text
            _shipment_provider = "NA"
            _shipping_recipient = "NA"
            _shipping_address1 = "NA"
            _shipping_address2 = "NA"
            _sale_shipping_cost = "NA"
            _shipping_zipcode = "NA"
            _shipping_city = "NA"
            _shipping_phone = "NA"
            _shipping_status = "NA"
            _tracking_number = "NA"
            ' Validando que el request se exista
            If Len(_ref_so) < 4 Then
                Me.TxtReferenceOrderNumber.Focus()
                Throw New System.Exception("Escriba el numero de pedido de referencia para esta orden.")
            End If
            ' Both totals are read back from the labels that _Totals filled. The cost total is
            ' passed as the tax-excluded total.
            _total_price_tax_incl = CDec(Me.TxtExtendedPrice.Text)
            Dim _total_price_tax_excl As Decimal
            _total_price_tax_excl = CDec(Me.TotalCostTaxIncLBL.Text)

            Dim _product_id, _product_qty, _product_reduction_amount, _product_reduction_percent, _unit_price_tax_incl, _unit_price_tax_excl, _total_price_tax_excl_ As String
            Dim _sale_order_detail_id As String
            ' The header is written inside the row loop. An empty grid therefore writes no header
            ' and leaves _so_header_id at 0, which ends in the error at the bottom.
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If Me.SourceLBL.Text = 1 Then
                    ' For a new order, the header is inserted only on the first row; its returned
                    ' id is reused for every later line.
                    If _so_header_id = 0 Then
                        _so_header_id = _addSaleOrderHeader(_customer_id, _so_type_id, _customer_branch_id, 1, _carrier_id, "0", _total_price_tax_incl, _sale_devoluciones, _total_price_tax_excl, _shipment_provider, _shipping_recipient, _shipping_address1, _shipping_address2, _shipping_city, _shipping_phone, _shipping_status, _comments, _ref_so, _quote_id, _sale_currency_id, _ref_so, "MX", _sale_shipping_cost, _shipping_zipcode)
                    End If
                Else
                    ' For an existing order, the header update runs once for each grid row with
                    ' the same values, and the order id comes from TxtSaleOrderId.
                    _updSaleOrderHeader(_customer_id, _so_type_id, _customer_branch_id, 1, _carrier_id, "0", _total_price_tax_incl, _sale_devoluciones, _total_price_tax_excl, _shipment_provider, _shipping_recipient, _shipping_address1, _shipping_address2, _shipping_city, _shipping_phone, _shipping_status, _comments, _ref_so, _quote_id, _sale_currency_id, _ref_so, "MX", Me.TxtSaleOrderId.Text, _sale_shipping_cost, _shipping_zipcode)
                    _so_header_id = CInt(Me.TxtSaleOrderId.Text)
                End If
                _product_id = DataGridView1.Rows.Item(i).Cells("product_id").Value
                _product_qty = DataGridView1.Rows.Item(i).Cells("quantity").Value
                _product_reduction_amount = "0"
                ' The sale price goes to the tax-included unit price and the row cost to the
                ' tax-excluded unit price.
                _unit_price_tax_incl = DataGridView1.Rows.Item(i).Cells("price").Value
                _product_reduction_percent = "0"
                _unit_price_tax_excl = DataGridView1.Rows.Item(i).Cells("cost").Value
                _sale_order_detail_id = DataGridView1.Rows.Item(i).Cells("sale_order_detail_id").Value
                _total_price_tax_excl_ = "---"

                ' Quantity is checked per row while saving. The header has already been written at
                ' this point for the first row.
                If Len(_product_qty) <= 0 Or IsNothing(_product_qty) = True Then
                    Me.DataGridView1.Rows(i).Selected = True
                    Throw New System.Exception("La ""cantidad"" de producto no puede ir vacio, verifiquelo por favor.")
                End If
                ' A quantity of 0 or below is rejected, even though the message speaks of "less
                ' than zero".
                If _product_qty <= 0 Then
                    Me.DataGridView1.Rows(i).Selected = True
                    Throw New System.Exception("La ""cantidad"" de producto no puede ser menor a cero, verifiquelo por favor.")
                End If
                If Len(_product_reduction_amount) <= 0 Or IsNothing(_product_reduction_amount) = True Then
                    Me.DataGridView1.Rows(i).Selected = True
                    Throw New System.Exception("El ""Precio"" del producto no puede ir vacio o ser menor a cero, verifiquelo por favor.")
                End If
                ' Line id 0 marks a row added in this session, so it is inserted. Loaded rows
                ' carry their stored id and are updated.
                If _sale_order_detail_id = 0 Then

                    _addSaleOrderDetail(_so_header_id, _product_id, _product_qty, _product_reduction_amount, _unit_price_tax_incl, _product_reduction_percent, _unit_price_tax_excl, 1, _total_price_tax_excl_)
                Else
                    _updSaleOrderDetail(_sale_order_detail_id, _product_qty, _product_reduction_amount, _unit_price_tax_incl, _product_reduction_percent, _unit_price_tax_excl, _total_price_tax_excl_)
                End If

            Next

            ' Order type 2 also creates a purchase order with fixed supplier and branch ids. Its
            ' header total comes from the c3 sum in TotalC3CostLbl.
            If _so_type_id = 2 Then

                ' create a automatic purchase order feautre
                Dim _purchase_order_id As Integer
                Dim _supplier_id As Integer = 3
                Dim _branch_id As Integer = 86
                Dim _purchase_user_id As Integer
                Dim _internal_document, _comments2, _reference As String
                Dim _c3 As Decimal
                Dim _qty As Integer
                Dim _po_reduction_amount, _po_total_price As String

                Dim _PaymentType, _DueDate, _CustomersCompanyName As String

                ' Create purchase order 
                _internal_document = _ref_so
                _comments2 = "Creada automaticamente desde Merch CBT"
                Dim _tempcomment As String
                _tempcomment = _comments
                _reference = ""
                _purchase_user_id = 1
                _PaymentType = "Contado"
                Dim _DueDate_DT As DateTime = DateTime.Now.AddDays(1)
                ' The due date is one day after now. "hh" is the 12-hour clock, so 3 PM gives "03"
                ' with no AM/PM marker.
                _DueDate = String.Format("{0:yyyy-MM-dd hh:mm:ss}", _DueDate_DT)
                _CustomersCompanyName = "ZenmeVex"

                ' Calling add spo header function

                _purchase_order_id = _addPurchaseOderHeaderMX(_supplier_id, _sale_devoluciones, Me.TotalC3CostLbl.Text, _branch_id, _internal_document, _comments2, _purchase_user_id, _PaymentType, _DueDate, _CustomersCompanyName)

                ' Call this funtion for each row
                Dim cmdsr As New MySqlCommand
                ' Each grid row becomes a purchase order line with the row's quantity and its c3
                ' value as the unit price.
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    _product_id = DataGridView1.Rows.Item(i).Cells("product_id").Value
                    _total_price_tax_excl_ = ""
                    _qty = DataGridView1.Rows.Item(i).Cells("quantity").Value
                    _product_reduction_percent = "0"
                    _unit_price_tax_excl = DataGridView1.Rows.Item(i).Cells("c3").Value
                    _c3 = CDec("0.0")
                    _po_reduction_amount = "0"
                    _po_total_price = ""
                    _addPurchaseOrderRowMX(_qty, _product_reduction_percent, _unit_price_tax_excl, _purchase_user_id, _purchase_order_id, _product_id, 0, "", "", "0", 1)
                Next
                RadMessageBox.Show("Se creo OC Lormelix: " & _purchase_order_id, "OC creada", MessageBoxButtons.OK, RadMessageIcon.Info)
            End If


            ' A nonzero header id is treated as success: the order id is shown and the form
            ' closes.
            If _so_header_id <> 0 Then
                RadMessageBox.Show("Se creo OV CBT: " & _so_header_id, "Venta creada", MessageBoxButtons.OK, RadMessageIcon.Info)
                Me.Close()
            Else
                Throw New System.Exception("Ocurrio un error al crear orden de venta.")
            End If
        Catch ex As Exception
            ' Validation messages and database errors both appear here, and the form stays open
            ' for correction.
            RadMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try
    End Sub

    Private Sub TxtExtendedPrice_TextChanged(sender As Object, e As EventArgs) Handles TxtExtendedPrice.TextChanged
        ' Any change to the displayed total, including the one made by _Totals, resets this flag.
        AgregoPago = False
    End Sub

    ''' <summary>
    ''' Swaps the customer list by order type: type 2 lists grouptype 1 customers, and every other
    ''' type lists grouptype 2, the same as at load.
    ''' </summary>
    Private Sub CBSaleOrderType_id_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CBSaleOrderType_id.SelectedIndexChanged
        If Me.LblLoadComplete.Text = 1 Then
            Dim so_type As Integer
            so_type = CType(Me.CBSaleOrderType_id.SelectedValue, Integer)
            If so_type = 2 Then
                ' LOAD CUSTOMERS LIST by -----------------------------------------------------------------------------------------------
                Dim cmd1 As New MySqlCommand
                cmd1.CommandText = "SELECT customer_id, customer_name FROM customer WHERE grouptype = 1 AND enable = 1 ORDER BY 2;"
                Dim _customers As DataSet = _GetDataSet(cmd1, "ds_customer_list")
                With Me.CBCustomer_id
                    .DataSource = _customers.Tables(0)
                    .DisplayMember = "customer_name"
                    .ValueMember = "customer_id"
                    ' Rebinding resets the selection to the first customer, so a customer picked
                    ' before changing the order type is lost.
                    .SelectedIndex = 0
                End With
            Else
                ' LOAD CUSTOMERS LIST by -----------------------------------------------------------------------------------------------
                Dim cmd1 As New MySqlCommand
                cmd1.CommandText = "SELECT customer_id, customer_name FROM customer WHERE grouptype = 2 AND enable = 1 ORDER BY 2;"
                Dim _customers As DataSet = _GetDataSet(cmd1, "ds_customer_list")
                With Me.CBCustomer_id
                    .DataSource = _customers.Tables(0)
                    .DisplayMember = "customer_name"
                    .ValueMember = "customer_id"
                    .SelectedIndex = 0
                End With
            End If
        End If
    End Sub
End Class
