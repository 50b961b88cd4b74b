' Shows, for one product, its listings from four marketplace tables in four grids. Load checks the
' product id label, then runs the four loaders one after another. Each loader reads the SKU from
' LBLSellerSku, queries one MySQL table through ModelMain._GetDataSet, writes the row count into
' its group box and binds the rows to a grid whose columns it builds by hand. The loaders share
' only the SKU label and the status label on MDIParent1, so their order does not change the
' result. A formatting handler greys out paused listings in the first grid.
Imports MySqlConnector
''' <summary>
''' Both labels are read when the form loads, so the caller must fill LBLProductId and LBLSellerSku
''' before the form is shown.
''' </summary>
Public Class ProductListPublications

    Private Sub ProductListPublications_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' A product id of zero means no product is chosen, so all four grids and group boxes are
        ' left as they are.
        If LBLProductId.Text = 0 Then Exit Sub

        ' Each loader rebuilds its own grid on its own, so a failed or empty query in one does not
        ' stop the next from running.
        _loadMLItemList()
        _loadLNItemList()
        _loadAZItemList()
        _loadWMItemList()
    End Sub
    ''' <summary>
    ''' Fills MLGridView with the rows of m_meliitems whose seller_custom_field equals the SKU. An
    ''' empty result is the only case in the form that also shows an error message box.
    ''' </summary>
    Private Sub _loadMLItemList()
        Dim cmd2 As New MySqlCommand
        Dim ds As DataSet
        Dim _res As Integer
        Dim _selSKU As String = LBLSellerSku.Text

        ' Columns and DataSource are cleared first so that a second load does not add the checkbox
        ' and text columns on top of the earlier ones.
        MLGridView.Columns.Clear()
        MLGridView.DataSource = Nothing
        ' The MDI status label reads "Ejecutando query..." while the query runs and is set back to
        ' "..." once the grid is bound.
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        cmd2.CommandText = "select * from m_meliitems where seller_custom_field = @sku"
        ' The SKU is bound as the @sku parameter rather than joined into the SQL text.
        cmd2.Parameters.AddWithValue("@sku", _selSKU)
        ds = ModelMain._GetDataSet(cmd2, "ds_productlist")
        _res = ds.Tables(0).Rows.Count
        ' A count of zero stops the method before any columns are built, so the grid stays empty
        ' with no columns.
        If _res <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Exit Sub
        End If
        GroupBox2.Text = "Resultado: " & _res & " registros"

        ' With AutoGenerateColumns off, the grid shows only the columns set up below, each filled
        ' from the table column named in its DataPropertyName.
        MLGridView.AutoGenerateColumns = False
        ' ColumnCount 11 makes text columns 0 to 10. Inserting the checkbox at index 0 shifts them
        ' to 1 to 11, so the grid has 12 columns and the indexes used below run from 1 to 11.
        MLGridView.ColumnCount = 11

        ' The unbound checkbox column has no DataPropertyName, so its ticks live only in the grid
        ' and are lost when the grid is rebuilt.
        Dim chk As New DataGridViewCheckBoxColumn()
        chk.HeaderText = ""
        chk.Width = 25
        chk.Name = "chk"
        MLGridView.Columns.Insert(0, chk)
        MLGridView.Columns(1).Name = "item_id"
        MLGridView.Columns(1).HeaderText = "MLMID"
        MLGridView.Columns(1).DataPropertyName = "item_id"
        MLGridView.Columns(1).ReadOnly = True
        MLGridView.Columns(2).Name = "title"
        MLGridView.Columns(2).HeaderText = "Titulo"
        MLGridView.Columns(2).DataPropertyName = "title"
        MLGridView.Columns(2).Width = 50
        MLGridView.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MLGridView.Columns(2).ReadOnly = True
        ' Categoria, Logistica, Estatus, CostoEnvio and Link are not set to read-only. Edits in
        ' them change only the bound DataTable rows.
        MLGridView.Columns(3).Name = "category_id"
        MLGridView.Columns(3).HeaderText = "Categoria"
        MLGridView.Columns(3).DataPropertyName = "category_id"
        MLGridView.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
        MLGridView.Columns(4).Name = "base_price"
        MLGridView.Columns(4).HeaderText = "PrecioFull"
        MLGridView.Columns(4).DataPropertyName = "base_price"
        MLGridView.Columns(4).ReadOnly = True
        MLGridView.Columns(5).Name = "price"
        MLGridView.Columns(5).HeaderText = "PrecioTag"
        MLGridView.Columns(5).DataPropertyName = "price"
        MLGridView.Columns(5).ReadOnly = True
        MLGridView.Columns(6).Name = "sold_quantity"
        MLGridView.Columns(6).HeaderText = "VentasHistoricas"
        MLGridView.Columns(6).DataPropertyName = "sold_quantity"
        MLGridView.Columns(6).ReadOnly = True
        MLGridView.Columns(7).Name = "listing_type_id"
        MLGridView.Columns(7).HeaderText = "TipoPublicacion"
        MLGridView.Columns(7).DataPropertyName = "listing_type_id"
        MLGridView.Columns(7).ReadOnly = True
        MLGridView.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MLGridView.Columns(8).Name = "shipping_logistic_type"
        MLGridView.Columns(8).HeaderText = "Logistica"
        MLGridView.Columns(8).DataPropertyName = "shipping_logistic_type"
        MLGridView.Columns(8).ReadOnly = False
        MLGridView.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        ' The CellFormatting handler below finds this column and item_id by name, so renaming
        ' either one turns the paused highlight off.
        MLGridView.Columns(9).Name = "status"
        MLGridView.Columns(9).HeaderText = "Estatus"
        MLGridView.Columns(9).DataPropertyName = "status"
        MLGridView.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MLGridView.Columns(10).Name = "shipping_cost_discount"
        MLGridView.Columns(10).HeaderText = "CostoEnvio"
        MLGridView.Columns(10).DataPropertyName = "shipping_cost_discount"
        MLGridView.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        MLGridView.Columns(11).Name = "permalink"
        MLGridView.Columns(11).HeaderText = "Link"
        MLGridView.Columns(11).DataPropertyName = "permalink"
        MLGridView.Columns(11).Width = 50

        MLGridView.DataSource = ds.Tables(0)

        MDIParent1.MDIMessage_lbl.Text = "..."


    End Sub
    ''' <summary>
    ''' Same pattern as the Mercadolibre loader, for m_linioitems matched on Seller_Sku. An empty
    ''' result only updates GroupBox3 and shows no message box.
    ''' </summary>
    Private Sub _loadLNItemList()
        Dim cmd2 As New MySqlCommand
        Dim ds As DataSet
        Dim _res As Integer
        Dim _selSKU As String = LBLSellerSku.Text

        DataGridView2.Columns.Clear()
        DataGridView2.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        cmd2.CommandText = "select * from m_linioitems where Seller_Sku = @sku"
        cmd2.Parameters.AddWithValue("@sku", _selSKU)
        ds = ModelMain._GetDataSet(cmd2, "ds_productlist")
        _res = ds.Tables(0).Rows.Count
        If _res <= 0 Then
            GroupBox3.Text = "Resultado: 0"
            Exit Sub
        End If
        GroupBox3.Text = "Resultado: " & _res & " registros"

        DataGridView2.AutoGenerateColumns = False
        ' Five text columns plus the inserted checkbox give six columns. Indexes 1 to 5 below are
        ' the data columns.
        DataGridView2.ColumnCount = 5

        Dim chk As New DataGridViewCheckBoxColumn()
        chk.HeaderText = ""
        chk.Width = 25
        chk.Name = "chk"
        DataGridView2.Columns.Insert(0, chk)
        DataGridView2.Columns(1).Name = "Seller_Sku"
        DataGridView2.Columns(1).HeaderText = "SellerSku"
        DataGridView2.Columns(1).DataPropertyName = "Seller_Sku"
        DataGridView2.Columns(1).ReadOnly = True
        DataGridView2.Columns(2).Name = "Name"
        DataGridView2.Columns(2).HeaderText = "Titulo"
        DataGridView2.Columns(2).DataPropertyName = "Name"
        DataGridView2.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView2.Columns(2).ReadOnly = True
        DataGridView2.Columns(3).Name = "Price"
        DataGridView2.Columns(3).HeaderText = "PrecioFull"
        DataGridView2.Columns(3).DataPropertyName = "Price"
        DataGridView2.Columns(3).ReadOnly = True
        DataGridView2.Columns(4).Name = "Sale_Price"
        DataGridView2.Columns(4).HeaderText = "PrecioTag"
        DataGridView2.Columns(4).DataPropertyName = "Sale_Price"
        DataGridView2.Columns(4).ReadOnly = True
        DataGridView2.Columns(5).Name = "Status"
        DataGridView2.Columns(5).HeaderText = "Estatus"
        DataGridView2.Columns(5).DataPropertyName = "Status"
        DataGridView2.Columns(5).ReadOnly = True

        DataGridView2.DataSource = ds.Tables(0)

        MDIParent1.MDIMessage_lbl.Text = "..."


    End Sub
    ''' <summary>
    ''' Same pattern for m_amazonitem matched on SKU_del_vendedor, with the count shown in
    ''' GroupBox7.
    ''' </summary>
    Private Sub _loadAZItemList()
        Dim cmd2 As New MySqlCommand
        Dim ds As DataSet
        Dim _res As Integer
        Dim _selSKU As String = LBLSellerSku.Text

        DataGridView3.Columns.Clear()
        DataGridView3.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        cmd2.CommandText = "select * from m_amazonitem where SKU_del_vendedor = @sku"
        cmd2.Parameters.AddWithValue("@sku", _selSKU)
        ds = ModelMain._GetDataSet(cmd2, "ds_productlist")
        _res = ds.Tables(0).Rows.Count
        If _res <= 0 Then
            GroupBox7.Text = "Resultado: 0"
            Exit Sub
        End If
        GroupBox7.Text = "Resultado: " & _res & " registros"

        DataGridView3.AutoGenerateColumns = False
        DataGridView3.ColumnCount = 5

        Dim chk As New DataGridViewCheckBoxColumn()
        chk.HeaderText = ""
        chk.Width = 25
        chk.Name = "chk"
        DataGridView3.Columns.Insert(0, chk)

        ' The Name and DataPropertyName "listing-id" must match the table column exactly, hyphen
        ' included, or the column stays blank.
        DataGridView3.Columns(1).Name = "listing-id"
        DataGridView3.Columns(1).HeaderText = "ListingID"
        DataGridView3.Columns(1).DataPropertyName = "listing-id"
        DataGridView3.Columns(1).ReadOnly = True
        DataGridView3.Columns(2).Name = "Titulo_del_producto"
        DataGridView3.Columns(2).HeaderText = "Titulo"
        DataGridView3.Columns(2).DataPropertyName = "Titulo_del_producto"
        DataGridView3.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView3.Columns(2).ReadOnly = True
        DataGridView3.Columns(3).Name = "Precio"
        DataGridView3.Columns(3).HeaderText = "Precio"
        DataGridView3.Columns(3).DataPropertyName = "Precio"
        DataGridView3.Columns(3).ReadOnly = True
        DataGridView3.Columns(4).Name = "Sale_Price"
        DataGridView3.Columns(4).HeaderText = "PrecioTag"
        DataGridView3.Columns(4).DataPropertyName = "Sale_Price"
        DataGridView3.Columns(4).ReadOnly = True
        DataGridView3.Columns(5).Name = "ASIN_1"
        DataGridView3.Columns(5).HeaderText = "ASIN"
        DataGridView3.Columns(5).DataPropertyName = "ASIN_1"
        DataGridView3.Columns(5).ReadOnly = True

        DataGridView3.DataSource = ds.Tables(0)

        MDIParent1.MDIMessage_lbl.Text = "..."


    End Sub
    ''' <summary>
    ''' Same pattern for m_walmartitems matched on SKU_de_oferta, with the count shown in GroupBox9.
    ''' </summary>
    Private Sub _loadWMItemList()
        Dim cmd2 As New MySqlCommand
        Dim ds As DataSet
        Dim _res As Integer
        Dim _selSKU As String = LBLSellerSku.Text

        DataGridView4.Columns.Clear()
        DataGridView4.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        cmd2.CommandText = "select * from m_walmartitems where SKU_de_oferta = @sku"
        cmd2.Parameters.AddWithValue("@sku", _selSKU)
        ds = ModelMain._GetDataSet(cmd2, "ds_productlist")
        _res = ds.Tables(0).Rows.Count
        If _res <= 0 Then
            GroupBox9.Text = "Resultado: 0"
            ' This empty branch puts the status label back to "..." before leaving, so the status
            ' bar does not keep showing the running message.
            MDIParent1.MDIMessage_lbl.Text = "..."
            Exit Sub
        End If
        GroupBox9.Text = "Resultado: " & _res & " registros"

        DataGridView4.AutoGenerateColumns = False
        DataGridView4.ColumnCount = 5

        Dim chk As New DataGridViewCheckBoxColumn()
        chk.HeaderText = ""
        chk.Width = 25
        chk.Name = "chk"
        DataGridView4.Columns.Insert(0, chk)

        DataGridView4.Columns(1).Name = "SKU_de_producto"
        DataGridView4.Columns(1).HeaderText = "SKUProducto"
        DataGridView4.Columns(1).DataPropertyName = "SKU_de_producto"
        DataGridView4.Columns(1).ReadOnly = True
        DataGridView4.Columns(2).Name = "Producto"
        DataGridView4.Columns(2).HeaderText = "Titulo"
        DataGridView4.Columns(2).DataPropertyName = "Producto"
        DataGridView4.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridView4.Columns(2).ReadOnly = True
        DataGridView4.Columns(3).Name = "Categoria_Label"
        DataGridView4.Columns(3).HeaderText = "Categoria"
        DataGridView4.Columns(3).DataPropertyName = "Categoria_Label"
        DataGridView4.Columns(3).ReadOnly = True
        ' ColumnHeader sizing fits this column to its header text, not to the category values it
        ' holds.
        DataGridView4.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
        DataGridView4.Columns(4).Name = "Precio"
        DataGridView4.Columns(4).HeaderText = "Precio"
        DataGridView4.Columns(4).DataPropertyName = "Precio"
        DataGridView4.Columns(4).ReadOnly = True
        DataGridView4.Columns(5).Name = "Activado"
        DataGridView4.Columns(5).HeaderText = "Activado"
        DataGridView4.Columns(5).DataPropertyName = "Activado"
        DataGridView4.Columns(5).ReadOnly = True

        DataGridView4.DataSource = ds.Tables(0)

        MDIParent1.MDIMessage_lbl.Text = "..."


    End Sub
    ''' <summary>
    ''' Opens the API response list (SKU, item, request, response) for the Mercadolibre items.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Makes the default ProductApiResponseList instance a child of this form's MDI container,
        ' so it opens beside this form. Repeated clicks show that same instance again.
        ProductApiResponseList.MdiParent = Me.MdiParent
        ProductApiResponseList.Show()
    End Sub
    Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles MLGridView.CellFormatting
        ' RowIndex is -1 for header cells, which have no data row to read.
        If e.RowIndex < 0 Then
            ' Ignora, aún no hay fila disponible
        ElseIf MLGridView.Columns("status") Is Nothing Then
            ' Ignora, esta columna aún no está disponible
        ElseIf IsDBNull(MLGridView.Rows(e.RowIndex).Cells("status").Value) Then
            ' Cells may be DBNull if the cell has been added but not set to a value yet
        Else
            ' Asegurate de que el tipo del valor de la columna sea el que esperas como string o su enum equivaente:
            Dim cellValue As String = CType(MLGridView.Rows(e.RowIndex).Cells("status").Value, String)
            ' The status value is compared as an exact string, so only "paused" matches. For
            ' example, a row with status "paused" gets a light grey item_id cell, while "active"
            ' or a DBNull status leaves the default colour.
            If cellValue = "paused" Then
                ' The handler runs for every formatted cell in the row, and each run sets the
                ' item_id cell style again. Only that one cell is coloured, not the whole row.
                MLGridView.Rows(e.RowIndex).Cells("item_id").Style.BackColor = Color.LightGray
            End If

        End If

    End Sub
End Class
