''' <summary>
''' Lets the user pick a warehouse of type 1 or 2 from a combo box loaded when the form opens, then
''' closes the dialog on button click.
''' </summary>
Public Class WarehouseLocationList

    Private Sub WarehouseLocationList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _mySqlCommand As MySqlConnector.MySqlCommand = New MySqlConnector.MySqlCommand()
        ' ORDER BY 2 sorts on the second selected column, reference, so the list is alphabetical
        ' by what the user sees.
        _mySqlCommand.CommandText = "SELECT warehouse_id, reference FROM warehouse WHERE warehouse_type_id IN (1,2) ORDER BY 2"
        Dim _dataSet As DataSet = ModelMain._GetDataSet(_mySqlCommand, "ds_warehouse_list")
        With WarehouseIdCB
            .DataSource = _dataSet.Tables(0)
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
            ' If the query returns no rows, setting index 0 on the empty list throws.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Get the warehouseid (ubicacion)
        Dim _warehouseId As String = WarehouseIdCB.SelectedValue.ToString()
        Me.Dispose() 'Close dialog
    End Sub

End Class
