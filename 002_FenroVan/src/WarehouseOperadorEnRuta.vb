''' <summary>
''' Lets the user pick an active operator from a combo box, then hands the chosen id to
''' WarehousePurchaseOrderList.operator_id and closes the dialog.
''' </summary>
Public Class WarehouseOperadorEnRuta

    Private Sub WarehouseOperadorEnRuta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _mySqlCommand As MySqlConnector.MySqlCommand = New MySqlConnector.MySqlCommand()
        _mySqlCommand.CommandText = "SELECT operador_id, fullname FROM operator where active = 1"
        Dim _dataSet As DataSet = ModelMain._GetDataSet(_mySqlCommand, "ds_operador_list")
        With OperadorIdCB
            .DataSource = _dataSet.Tables(0)
            .DisplayMember = "fullname"
            .ValueMember = "operador_id"
            ' Preselects the first operator, so a click without choosing still yields an id; an
            ' empty result makes this line throw.
            .SelectedIndex = 0
        End With
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim _OperadorId As String = OperadorIdCB.SelectedValue.ToString()
        ' SelectedValue comes from the operador_id column; CInt converts its string form back to
        ' an integer.
        WarehousePurchaseOrderList.operator_id = CInt(_OperadorId)
        Me.Dispose() 'Close dialog
    End Sub


End Class
