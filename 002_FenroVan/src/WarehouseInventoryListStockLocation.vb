' Shows, in a read-only grid, the locations holding stock for one product, read from the MySQL
' view mu_v_product_to_location. The caller sets product_id before the form loads. The Load
' handler and the checkbox handler both rebuild the grid through _loadStockInfo, and only when
' that id is non-zero. Each rebuild runs the query and sorts the rows by warehouse name, then
' location name.
Imports MerchantBLLWPF
Imports MySqlConnector

Public Class WarehouseInventoryListStockLocation
    ''' <summary>
    ''' Zero means no product is chosen, and the form then loads nothing, so set this before the
    ''' form is shown.
    ''' </summary>
    Public product_id As Integer = 0
    Private Sub WarehouseInventoryListStockLocation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If product_id <> 0 Then
            Me._loadStockInfo()
        End If
    End Sub

    ''' <summary>
    ''' Can be called directly to reload the grid for the current product_id.
    ''' </summary>
    Public Sub _loadStockInfo()

        Dim ds As DataSet

        Dim comSQL As New MySqlCommand
        '
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        '
        comSQL.CommandText = "SELECT * FROM mu_v_product_to_location WHERE product_id = " & Me.product_id

        ' When the box is checked, rows whose quantity is zero are dropped, so a location holding
        ' 0 units is hidden.
        If ChkView1.Checked = True Then
            comSQL.CommandText += " AND (quantity<>0)"
        End If

        comSQL.CommandText += " ORDER BY warehouse_name,location_name"

        ' Nota: Solo se ocupan "_GetDataSet", si hay datos porque el form no carga si
        '       contiene errores... los errores no son recuperables a excepcion
        '       ... que el usuario y/o admin pueda subsanar en el uso de la app

        ds = ModelMain._GetDataSet(comSQL, "ds_product_to_location")
        Dim cuantos = ds.Tables(0).Rows.Count
        If cuantos = 0 Then
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        Else
            'Toca modificar las columnas así no salieran
            DataGridView1.AutoGenerateColumns = False
            ' Automatic column generation is off, so only these five columns appear. Each column
            ' is tied by DataPropertyName to a column of the view, and the other view columns,
            ' such as warehouse_name, stay hidden.
            DataGridView1.ColumnCount = 5
            '
            '
            DataGridView1.Columns(0).Name = "reference"
            DataGridView1.Columns(0).HeaderText = "Almacen"
            DataGridView1.Columns(0).DataPropertyName = "reference"
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(0).ReadOnly = True
            '
            DataGridView1.Columns(1).Name = "location_name"
            DataGridView1.Columns(1).HeaderText = "Ubicacion"
            DataGridView1.Columns(1).DataPropertyName = "location_name"
            DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(1).ReadOnly = True
            '
            DataGridView1.Columns(2).Name = "quantity"
            DataGridView1.Columns(2).HeaderText = "Cantidad"
            DataGridView1.Columns(2).DataPropertyName = "quantity"
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(2).ReadOnly = True
            '
            DataGridView1.Columns(3).Name = "date_creation"
            DataGridView1.Columns(3).HeaderText = "FechaCreacion"
            DataGridView1.Columns(3).DataPropertyName = "date_creation"
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(3).ReadOnly = True
            '
            DataGridView1.Columns(4).Name = "date_updated"
            DataGridView1.Columns(4).HeaderText = "FechaActualizacion"
            DataGridView1.Columns(4).DataPropertyName = "date_updated"
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(4).ReadOnly = True
            ' The data is bound after the columns are defined, so the rows fill those fixed
            ' columns.
            DataGridView1.DataSource = ds.Tables(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid each time the zero-quantity filter is toggled.
    ''' </summary>
    Private Sub ChkView1_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkView1.CheckStateChanged
        If product_id <> 0 Then
            Me._loadStockInfo()
        End If
    End Sub
End Class
