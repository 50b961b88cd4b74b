' Shows warehouse records from MySQL in a grid, filtered by active state through three radio
' buttons, and lets the user jump to a row or apply one action to every ticked row. Load ticks
' RadioButton3, and its change handler does the first load; each radio handler reloads with its
' own filter. The search and action handlers read cells by the column names that
' LoadDataGridViewWarehouseList assigns, so those names must stay in step. The action button runs
' one parameterized UPDATE per ticked row through _InsertUpdateData, then reloads with whichever
' filter is selected.
Option Explicit On
Imports MySqlConnector
Public Class WarehouseListfrm
    Private Sub WarehouseListfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Ticking this raises RadioButton3_CheckStateChanged, which performs the initial load of
        ' all warehouses.
        RadioButton3.IsChecked = True
    End Sub

    Public Sub LoadDataGridViewWarehouseList(searchActive As String)
        Dim ds_warehouselist As DataSet
        Dim commandwarehouselist As MySqlCommand = New MySqlCommand
        ' The old columns and binding are removed first so that a reload does not add a second set
        ' of columns beside the previous ones.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        If searchActive = "Todos" Then
            commandwarehouselist.CommandText = "SELECT * FROM warehouse ORDER BY warehouse_name"
        ElseIf searchActive = "Activos" Then
            commandwarehouselist.CommandText = "SELECT * FROM warehouse WHERE active = 1 ORDER BY warehouse_name"
        ElseIf searchActive = "Inactivos" Then
            commandwarehouselist.CommandText = "SELECT * FROM warehouse WHERE active = 0 ORDER BY warehouse_name"
        End If
        ds_warehouselist = _GetDataSet(commandwarehouselist, "ds_warehouselist")
        Dim numero As Integer = ds_warehouselist.Tables(0).Rows.Count
        If numero <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & numero & " registros"
            ' With auto-generation off, only the six mapped fields are shown, even though SELECT *
            ' returns every column of the table.
            DataGridView1.AutoGenerateColumns = False
            ' This creates six text columns at indexes 0 to 5. Inserting the checkbox at index 0
            ' shifts them to 1 to 6, so the indexes below refer to the seven-column layout.
            DataGridView1.ColumnCount = 6
            Dim check As DataGridViewCheckBoxColumn = New DataGridViewCheckBoxColumn
            check.HeaderText = ""
            check.Width = 25
            check.Name = "chk"
            DataGridView1.Columns.Insert(0, check)
            DataGridView1.Columns(1).Name = "warehouse_id"
            DataGridView1.Columns(1).HeaderText = "ID"
            DataGridView1.Columns(1).DataPropertyName = "warehouse_id"
            DataGridView1.Columns(2).Name = "warehouse_name"
            DataGridView1.Columns(2).HeaderText = "Nombre"
            DataGridView1.Columns(2).DataPropertyName = "warehouse_name"
            DataGridView1.Columns(3).Name = "reference"
            DataGridView1.Columns(3).HeaderText = "Referencia"
            DataGridView1.Columns(3).DataPropertyName = "reference"
            DataGridView1.Columns(4).Name = "address_1"
            DataGridView1.Columns(4).HeaderText = "Direccion1"
            DataGridView1.Columns(4).DataPropertyName = "address_1"
            DataGridView1.Columns(5).Name = "address_2"
            DataGridView1.Columns(5).HeaderText = "Direccion2"
            DataGridView1.Columns(5).DataPropertyName = "address_2"
            DataGridView1.Columns(6).Name = "active"
            DataGridView1.Columns(6).HeaderText = "Activo"
            DataGridView1.Columns(6).DataPropertyName = "active"
            ' Binding happens last, after each DataPropertyName is set, so that each column picks
            ' up its field.
            DataGridView1.DataSource = ds_warehouselist.Tables(0)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim searchValue As String = SearchTxt.Text
        ' Terms shorter than three characters are rejected, so "ab" only shows the prompt.
        If Len(searchValue) < 3 Then
            MsgBox("Ingrese su termino de busqueda", MsgBoxStyle.Critical, "Buscar")
            SearchTxt.Select()
            Exit Sub
        End If
        ' Rows are scanned top-down, and the first exact, case-insensitive match wins. Within a
        ' row, the name is tested before the reference. Focus returns to the search box whether or
        ' not a match is found.
        For i = 0 To DataGridView1.Rows.Count - 1 Step +1
            With DataGridView1
                If UCase(.Rows(i).Cells("warehouse_name").Value) = UCase(searchValue) Then
                    .CurrentCell = .Rows(i).Cells("warehouse_name")
                    SearchTxt.Select()
                    Exit Sub
                ElseIf UCase(.Rows(i).Cells("reference").Value) = UCase(searchValue) Then
                    .CurrentCell = .Rows(i).Cells("reference")
                    SearchTxt.Select()
                    Exit Sub
                End If
            End With
        Next
        MsgBox("No se encontraron resultados", MsgBoxStyle.Critical, "Buscar")
        SearchTxt.Select()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim command As MySqlCommand = New MySqlCommand
        ' selAct is Nothing when no action is chosen.
        Dim selAct As String = If(ActionCB.SelectedItem Is Nothing, Nothing, ActionCB.SelectedItem.ToString)
        Dim customerId As String
        Dim customerName As String
        Dim reference As String

        ' Or evaluates both sides, but Len returns 0 for Nothing. So an empty selection and any
        ' name of three characters or fewer both end here.
        If IsNothing(selAct) Or Len(selAct) <= 3 Then
            MsgBox("Seleccione una acción", MsgBoxStyle.Critical, "Error")
        Else
            For i = 0 To DataGridView1.Rows.Count - 1 Step +1
                With DataGridView1
                    ' Only rows whose checkbox cell is ticked are processed. The others are
                    ' skipped.
                    If DataGridView1.Rows(i).Cells("chk").Value Then
                        customerId = DataGridView1.Rows(i).Cells("warehouse_id").Value
                        customerName = DataGridView1.Rows(i).Cells("warehouse_name").Value
                        reference = DataGridView1.Rows(i).Cells("reference").Value
                        Select Case selAct
                            Case "Actualizar"
                                ' The name and reference currently held in the grid cells are
                                ' written back to the row with the same warehouse_id.
                                command.CommandText = "UPDATE warehouse SET warehouse_name = @warehouse_name," &
                                    "reference = @reference WHERE warehouse_id = @warehouse_id"
                                With command.Parameters
                                    .AddWithValue("@warehouse_id", customerId)
                                    .AddWithValue("@warehouse_name", customerName)
                                    .AddWithValue("@reference", reference)
                                End With
                                _InsertUpdateData(command)
                                ' One command object serves every row, so its parameters are
                                ' cleared after each execution. Without this, the next
                                ' AddWithValue would add a second parameter with the same name.
                                command.Parameters.Clear()
                            Case "Activar"
                                command.CommandText = "UPDATE warehouse SET active = 1 WHERE warehouse_id = @warehouse_id"
                                With command.Parameters
                                    .AddWithValue("@warehouse_id", customerId)
                                End With
                                _InsertUpdateData(command)
                                command.Parameters.Clear()
                            Case "Desactivar"
                                command.CommandText = "UPDATE warehouse SET active = 0 WHERE warehouse_id = @warehouse_id"
                                With command.Parameters
                                    .AddWithValue("@warehouse_id", customerId)
                                End With
                                _InsertUpdateData(command)
                                command.Parameters.Clear()
                        End Select
                    End If
                End With
            Next
            ' This reloads the list with the filter of the selected button.
            LoadDataGridViewWarehouseList(If(RadioButton1.IsChecked, "Activos", If(RadioButton2.IsChecked, "Inactivos", "Todos")))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The form opens modally, and the list is not refreshed here after it closes.
        WarehouseFormfrm.ShowDialog()
    End Sub

    Private Sub RadioButton3_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckStateChanged
        ' CheckStateChanged fires on both checking and unchecking. This test makes only the newly
        ' selected button reload, so each switch causes one query.
        If RadioButton3.IsChecked Then
            LoadDataGridViewWarehouseList("Todos")
        End If
    End Sub

    Private Sub RadioButton2_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckStateChanged
        ' Like RadioButton3, this reloads only when the button becomes checked, showing inactive
        ' warehouses.
        If RadioButton2.IsChecked Then
            LoadDataGridViewWarehouseList("Inactivos")
        End If
    End Sub

    Private Sub RadioButton1_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckStateChanged
        ' Same pattern as above, showing active warehouses.
        If RadioButton1.IsChecked Then
            LoadDataGridViewWarehouseList("Activos")
        End If
    End Sub
End Class
