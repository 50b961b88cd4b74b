Imports MySqlConnector

''' <summary>
''' Creates a storage location (opened by LocationListfrm "Crear Nuevo"); the warehouse is chosen in
''' WarehouseLocationList.
''' </summary>
Public Class LocationFormfrm
    ' The warehouse chosen with "..."; 0 while none is chosen.
    Private warehouse_id As Integer

    Private Sub LocationFormfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT location_type_id, location_type_name FROM location_type ORDER BY location_type_id"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_location_type")
        With LocationTypeCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "location_type_name"
            .ValueMember = "location_type_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim warehouseList As New WarehouseLocationList
        Dim chosenId As Object = Nothing
        Dim chosenReference As String = Nothing
        ' Aceptar reads the choice, keeps nothing and disposes the dialog, so the choice is taken
        ' while it is open: the preselected row once shown, then each change.
        Dim takeChoice = Sub()
                             chosenId = warehouseList.WarehouseIdCB.SelectedValue
                             chosenReference = warehouseList.WarehouseIdCB.Text
                         End Sub
        AddHandler warehouseList.Shown, Sub() takeChoice()
        AddHandler warehouseList.WarehouseIdCB.SelectedIndexChanged, Sub() If warehouseList.Visible Then takeChoice()
        warehouseList.ShowDialog()
        ' Only Aceptar disposes it; closed with the window's X it changes nothing.
        If warehouseList.IsDisposed Then
            warehouse_id = CInt(chosenId)
            WarehouseTxt.Text = chosenReference
        Else
            warehouseList.Dispose()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim insertLocation As New MySqlCommand

        If warehouse_id <= 0 Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            Button3.Select()
        ElseIf Len(LocationNameTxt.Text) <= 0 Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            LocationNameTxt.Select()
        Else
            ' New locations are active; x, y and z go in as typed.
            insertLocation.CommandText = "INSERT INTO `location` (`warehouse_id`, `location_name`, `location_type_id`, `is_scrap`, `is_return`, `x`, `y`, `z`, `active`) VALUES (@warehouse_id, @location_name, @location_type_id, @is_scrap, @is_return, @x, @y, @z, 1);"
            insertLocation.Parameters.AddWithValue("@warehouse_id", warehouse_id)
            insertLocation.Parameters.AddWithValue("@location_name", LocationNameTxt.Text)
            insertLocation.Parameters.AddWithValue("@location_type_id", LocationTypeCB.SelectedValue)
            insertLocation.Parameters.AddWithValue("@is_scrap", If(ScrapChk.Checked, 1, 0))
            insertLocation.Parameters.AddWithValue("@is_return", If(ReturnChk.Checked, 1, 0))
            insertLocation.Parameters.AddWithValue("@x", XTxt.Text)
            insertLocation.Parameters.AddWithValue("@y", YTxt.Text)
            insertLocation.Parameters.AddWithValue("@z", ZTxt.Text)

            ModelMain._InsertUpdateData(insertLocation)

            My.Forms.LocationListfrm.LoadDataGridViewLocationList("Todos")
            Me.Dispose()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub
End Class
