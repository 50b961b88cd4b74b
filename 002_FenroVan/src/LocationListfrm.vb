' Lists warehouse locations from the mu_v_locationinfo view in a grid, filtered by active state
' through three radio buttons, and lets the user find a row or apply one action to every ticked
' row. LoadDataGridViewLocationList is the one place that queries and rebuilds the grid. The
' filter handlers call it when their button becomes checked, and Button2 calls it after writing
' its changes. The search and action handlers read cells by the column names this loader assigns,
' so renaming a column means changing those lookups too. Writes go to the location table one row
' at a time through _InsertUpdateData, reusing a single command.
Imports MySqlConnector

Public Class LocationListfrm

    Private Sub LocationListfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RadioButton3.IsChecked = True
    End Sub

    Public Sub LoadDataGridViewLocationList(searchActive As String)
        Dim ds As DataSet
        Dim cmd As New MySqlCommand

        ' Clearing columns and unbinding first lets each call rebuild the layout from nothing.
        ' When a search finds no rows, the grid is left with no columns at all.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing

        If searchActive = "Todos" Then
            cmd.CommandText = "SELECT * FROM mu_v_locationinfo ORDER BY warehouse_name,location_name"
        ElseIf searchActive = "Activos" Then
            cmd.CommandText = "SELECT * FROM mu_v_locationinfo WHERE active = 1 ORDER BY warehouse_name,location_name"
        ElseIf searchActive = "Inactivos" Then
            cmd.CommandText = "SELECT * FROM mu_v_locationinfo WHERE active = 0 ORDER BY warehouse_name,location_name"
        End If

        ds = _GetDataSet(cmd, "ds_locationlist")
        Dim findSR As Integer = ds.Tables(0).Rows.Count

        If findSR <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & findSR & " registros"

            'enlazar al Data Grid View

            DataGridView1.AutoGenerateColumns = False
            ' ColumnCount creates 13 text columns at indexes 0 to 12. Inserting the checkbox at
            ' index 0 below shifts them to 1 to 13, giving 14 columns, which is why the mappings
            ' run from 1 to 13.
            DataGridView1.ColumnCount = 13

            'check box
            Dim dtGrid_CheckBox As New DataGridViewCheckBoxColumn
            dtGrid_CheckBox.HeaderText = ""
            dtGrid_CheckBox.Width = 25
            dtGrid_CheckBox.Name = "chk"
            DataGridView1.Columns.Insert(0, dtGrid_CheckBox)

            'fin checkbox


            DataGridView1.Columns(1).Name = "location_id"
            DataGridView1.Columns(1).HeaderText = "ID"
            DataGridView1.Columns(1).DataPropertyName = "location_id"

            DataGridView1.Columns(2).Name = "location_type_name"
            DataGridView1.Columns(2).HeaderText = "Tipo"
            DataGridView1.Columns(2).DataPropertyName = "location_type_name"

            DataGridView1.Columns(3).Name = "warehouse_name"
            DataGridView1.Columns(3).HeaderText = "WHNombre"
            DataGridView1.Columns(3).DataPropertyName = "warehouse_name"

            DataGridView1.Columns(4).Name = "reference"
            DataGridView1.Columns(4).HeaderText = "WHReferencia"
            DataGridView1.Columns(4).DataPropertyName = "reference"

            DataGridView1.Columns(5).Name = "location_name"
            DataGridView1.Columns(5).HeaderText = "NombreUbicacion"
            DataGridView1.Columns(5).DataPropertyName = "location_name"

            DataGridView1.Columns(6).Name = "is_scrap"
            DataGridView1.Columns(6).HeaderText = "Scrap"
            DataGridView1.Columns(6).DataPropertyName = "is_scrap"

            DataGridView1.Columns(7).Name = "is_return"
            DataGridView1.Columns(7).HeaderText = "Return"
            DataGridView1.Columns(7).DataPropertyName = "is_return"

            DataGridView1.Columns(8).Name = "pasillo"
            DataGridView1.Columns(8).HeaderText = "Pasillo"
            DataGridView1.Columns(8).DataPropertyName = "pasillo"

            DataGridView1.Columns(9).Name = "x"
            DataGridView1.Columns(9).HeaderText = "X"
            DataGridView1.Columns(9).DataPropertyName = "x"

            DataGridView1.Columns(10).Name = "y"
            DataGridView1.Columns(10).HeaderText = "Y"
            DataGridView1.Columns(10).DataPropertyName = "y"

            DataGridView1.Columns(11).Name = "z"
            DataGridView1.Columns(11).HeaderText = "Z"
            DataGridView1.Columns(11).DataPropertyName = "z"

            DataGridView1.Columns(12).Name = "barcode"
            DataGridView1.Columns(12).HeaderText = "CodigoBarra"
            DataGridView1.Columns(12).DataPropertyName = "barcode"

            DataGridView1.Columns(13).Name = "active"
            DataGridView1.Columns(13).HeaderText = "Activo"
            DataGridView1.Columns(13).DataPropertyName = "active"

            ' Binding happens last, after every DataPropertyName is set. With AutoGenerateColumns
            ' off, view fields without a mapped column are not shown.
            DataGridView1.DataSource = ds.Tables(0)
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim _toSearch As String = SearchTxt.Text
        ' Terms shorter than three characters are rejected; an empty box gives length 0.
        If Len(_toSearch) < 3 Then
            MsgBox("Ingrese su termino de busqueda", vbCritical, "Buscar")
            SearchTxt.Select()
        Else
            ' For each row, the match is exact and case-insensitive, tested on warehouse_name
            ' before reference, and the first hit stops the scan. For example, "alm1" selects the
            ' first row whose warehouse name or reference is "ALM1".
            For intRow As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                If UCase(DataGridView1.Rows(intRow).Cells("warehouse_name").Value) = UCase(_toSearch) Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(intRow).Cells("warehouse_name")
                    SearchTxt.Select()
                    Exit Sub
                ElseIf UCase(DataGridView1.Rows(intRow).Cells("reference").Value) = UCase(_toSearch) Then
                    DataGridView1.CurrentCell = DataGridView1.Rows(intRow).Cells("reference")
                    SearchTxt.Select()
                    Exit Sub
                End If
            Next
            MsgBox("No se encontraron resultados", vbCritical, "Buscar")
            SearchTxt.Select()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim cmd As New MySqlCommand
        ' With nothing selected, listar is Nothing. Len(Nothing) returns 0, so the
        ' non-short-circuit Or below still rejects it without failing.
        Dim listar As String = If(ActionCB.SelectedItem Is Nothing, Nothing, ActionCB.SelectedItem.ToString())

        ' Any item of three characters or fewer is treated as no action. All three known actions
        ' are longer.
        If IsNothing(listar) Or Len(listar) <= 3 Then
            MsgBox("Seleccione una acción", vbCritical, "Error")
        Else
            Dim location_id, location_name, is_scrap, is_return, pasillo, x, y, z As String
            For intRow As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
                ' A checkbox cell that was never ticked holds Nothing, and CBool turns that into
                ' False, so only ticked rows are written.
                If CBool(DataGridView1.Rows(intRow).Cells("chk").Value) Then
                    ' Values are taken from the grid cells as the user left them, so "Actualizar"
                    ' saves any in-grid edits. Type, warehouse, reference, barcode and active are
                    ' not written back.
                    location_id = DataGridView1.Rows(intRow).Cells("location_id").Value
                    location_name = DataGridView1.Rows(intRow).Cells("location_name").Value
                    is_scrap = DataGridView1.Rows(intRow).Cells("is_scrap").Value
                    is_return = DataGridView1.Rows(intRow).Cells("is_return").Value
                    pasillo = DataGridView1.Rows(intRow).Cells("pasillo").Value
                    x = DataGridView1.Rows(intRow).Cells("x").Value
                    y = DataGridView1.Rows(intRow).Cells("y").Value
                    z = DataGridView1.Rows(intRow).Cells("z").Value


                    If listar = "Actualizar" Then
                        cmd.CommandText = "UPDATE location SET location_name = @location_name,is_scrap = @is_scrap, is_return = @is_return, pasillo = @pasillo, x = @x, y = @y, z = @z WHERE location_id = @location_id"
                        cmd.Parameters.AddWithValue("@location_id", location_id)
                        cmd.Parameters.AddWithValue("@location_name", location_name)
                        cmd.Parameters.AddWithValue("@is_scrap", is_scrap)
                        cmd.Parameters.AddWithValue("@is_return", is_return)
                        cmd.Parameters.AddWithValue("@pasillo", pasillo)
                        cmd.Parameters.AddWithValue("@x", x)
                        cmd.Parameters.AddWithValue("@y", y)
                        cmd.Parameters.AddWithValue("@z", z)
                        _InsertUpdateData(cmd)
                        ' The same command is reused for every ticked row. Clearing the parameters
                        ' after each run keeps the next row's AddWithValue calls from adding a
                        ' second parameter with the same name.
                        cmd.Parameters.Clear()

                    ElseIf listar = "Activar" Then
                        cmd.CommandText = "UPDATE location SET active = 1 WHERE location_id = @location_id"
                        cmd.Parameters.AddWithValue("@location_id", location_id)
                        _InsertUpdateData(cmd)
                        cmd.Parameters.Clear()

                    ElseIf listar = "Desactivar" Then
                        cmd.CommandText = "UPDATE location SET active = 0 WHERE location_id = @location_id"
                        cmd.Parameters.AddWithValue("@location_id", location_id)
                        _InsertUpdateData(cmd)
                        ' Action text of more than three characters that matches none of the three
                        ' branches writes nothing, but the list is still reloaded below.
                        cmd.Parameters.Clear()
                    End If
                End If
            Next
            ' Reloads the list for the selected filter. Rebuilding the columns also
            ' clears all ticks.
            LoadDataGridViewLocationList(If(RadioButton1.IsChecked, "Activos", If(RadioButton2.IsChecked, "Inactivos", "Todos")))
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Opens the location form modally. Nothing reloads the list afterwards, so new entries
        ' appear only after a filter is reapplied or an action runs.
        LocationFormfrm.ShowDialog()
    End Sub

    Private Sub RadioButton3_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckStateChanged
        ' Changing the selection raises this event for the button losing its check as well.
        ' Testing IsChecked means only the newly checked filter triggers a load, so one switch
        ' runs one query.
        If RadioButton3.IsChecked Then
            LoadDataGridViewLocationList("Todos")
        End If
    End Sub

    Private Sub RadioButton2_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckStateChanged
        If RadioButton2.IsChecked Then
            ' Same pattern as RadioButton3: this loads only the locations whose active flag is 0.
            LoadDataGridViewLocationList("Inactivos")
        End If
    End Sub

    Private Sub RadioButton1_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckStateChanged
        ' Same pattern: this loads only the locations whose active flag is 1.
        If RadioButton1.IsChecked Then
            LoadDataGridViewLocationList("Activos")
        End If
    End Sub
End Class
