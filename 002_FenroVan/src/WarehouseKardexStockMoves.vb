''' <summary>
''' Shows the stock moves of one product, of one move type and within a date range, in a read-only
''' grid. A caller sets the four public fields before the form loads, and the Load handler then runs
''' _loadStockInfo, which builds the query, fetches a DataSet and binds its first table. Move type 3
''' adds customer and channel order from sale order views, and move type 1 adds supplier and invoice
''' from purchase order views. The column headers change to match the move type.
''' </summary>
Public Class WarehouseKardexStockMoves
    ''' <summary>
    ''' Product whose moves are listed. It is written into the query text as a number.
    ''' </summary>
    Public kardex_product_id As Integer = 0
    ''' <summary>
    ''' Sets both the row filter and the extra columns. Only 1 and 3 have lookups, and any other
    ''' value, including the default 0, takes the plain branch.
    ''' </summary>
    Public kardex_move_type_id As Integer
    ''' <summary>
    ''' Both bounds go in as query parameters. BETWEEN includes both ends, so moves at either bound
    ''' are listed.
    ''' </summary>
    Public kardex_fechaInicio As String
    Public kardex_fechaFinal As String

    Private Sub WarehouseKardexStockMoves_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _loadStockInfo()
    End Sub

    Sub _loadStockInfo()
        Dim ds As Data.DataSet
        Dim dc As MySqlConnector.MySqlCommand = New MySqlConnector.MySqlCommand
        Dim colCount As Integer
        Dim extraSelect As String
        Dim extraTitle As String
        Dim extraTitleY As String
        Dim extraTitleX As String

        ' Drops any earlier columns and binding so the six columns defined below start on an empty
        ' grid.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing

        If kardex_move_type_id = 3 Then
            ' Each subquery matches the move's source to an order id and takes one value from the
            ' newest row by date_add. The trailing comma lets this text slot in before
            ' a.user_fullname.
            extraSelect = "(SELECT x.customer_name FROM v_getSaleOrderDetailList2 as x WHERE x.sale_order_id = a.source order by date_add desc limit 1) as 'customer_name',
                                (SELECT x.reference_order_number FROM v_getSaleOrderDetailList2 as x WHERE x.sale_order_id = a.source order by date_add desc limit 1) as 'reference_order_number',"
            extraTitle = "#SOiD"
            extraTitleX = "Cliente"
            extraTitleY = "OrdenCanal"
        ElseIf kardex_move_type_id = 1 Then
            extraSelect = "(SELECT x.supplier_name FROM v_getPurchaseOrderHeaderByID as x WHERE x.purchase_order_id = a.source order by date_add desc limit 1) as 'customer_name',
                                (SELECT DISTINCT x.invoice_nbr FROM v_getPurchaseOrderDetailByPOID2 AS x WHERE x.purchase_order_id = a.source order by date_add desc limit 1) as 'reference_order_number',"
            extraTitle = "#POiD"
            extraTitleX = "Proveedor"
            extraTitleY = "#Factura"
        Else
            ' Without the extra select, the result has no customer_name or reference_order_number
            ' fields, so grid columns 1 and 2 stay empty for these move types.
            extraSelect = ""
            extraTitle = "#SOiD"
            extraTitleX = "Cliente"
            extraTitleY = "OrdenCanal"
        End If


        dc.CommandText = "SELECT
	                            a.source,
	                            " + extraSelect + "
	                            a.user_fullname,
	                            a.quantity,
	                            a.date_created
                            FROM
	                            mu_v_stockmoves as a
                            WHERE
	                            a.product_id = " + kardex_product_id.ToString + "
                            AND a.move_type_id = " + kardex_move_type_id.ToString + "
                            AND a.date_created BETWEEN @fechaInicio
                            AND @fechaFinal"
        dc.Parameters.AddWithValue("@fechaInicio", kardex_fechaInicio)
        dc.Parameters.AddWithValue("@fechaFinal", kardex_fechaFinal)

        ds = _GetDataSet(dc, "ds_list")
        ' colCount holds the row count. With zero rows the grid stays cleared and the method exits
        ' after the message.
        colCount = ds.Tables(0).Rows.Count

        If colCount = 0 Then
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Exit Sub
        End If

        ' Turning off auto generation limits the grid to the six columns set here. Each column
        ' binds by DataPropertyName, so the grid order need not follow the SELECT order, as
        ' user_fullname shows.
        DataGridView1.AutoGenerateColumns = False

        DataGridView1.ColumnCount = 6

        DataGridView1.Columns(0).Name = "source"
        DataGridView1.Columns(0).HeaderText = extraTitle
        DataGridView1.Columns(0).DataPropertyName = "source"
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(0).ReadOnly = True

        DataGridView1.Columns(1).Name = "customer_name"
        DataGridView1.Columns(1).HeaderText = extraTitleX
        DataGridView1.Columns(1).DataPropertyName = "customer_name"
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(1).ReadOnly = True

        DataGridView1.Columns(2).Name = "reference_order_number"
        DataGridView1.Columns(2).HeaderText = extraTitleY
        DataGridView1.Columns(2).DataPropertyName = "reference_order_number"
        DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(2).ReadOnly = True

        DataGridView1.Columns(3).Name = "quantity"
        DataGridView1.Columns(3).HeaderText = "Cantidad"
        DataGridView1.Columns(3).DataPropertyName = "quantity"
        DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(3).ReadOnly = True

        DataGridView1.Columns(4).Name = "date_created"
        DataGridView1.Columns(4).HeaderText = "FechaCreacion"
        DataGridView1.Columns(4).DataPropertyName = "date_created"
        DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(4).ReadOnly = True

        DataGridView1.Columns(5).Name = "user_fullname"
        DataGridView1.Columns(5).HeaderText = "Usuario"
        DataGridView1.Columns(5).DataPropertyName = "user_fullname"
        DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView1.Columns(5).ReadOnly = True

        ' Binding happens last, so the column setup is already in place when the rows load.
        DataGridView1.DataSource = ds.Tables(0)

    End Sub
End Class
