Imports MySqlConnector

''' <summary>
''' Kardex: takes a product, a move type and two dates, and opens their detail in
''' WarehouseKardexStockMoves.
''' </summary>
Public Class WarehouseKardex

    Private Sub WarehouseKardex_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT move_type_id, move_type_name FROM move_type ORDER BY 1"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_move_type")
        With CBMoveType
            .DataSource = ds.Tables(0)
            .DisplayMember = "move_type_name"
            .ValueMember = "move_type_id"
        End With
    End Sub

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        If Not IsNumeric(TxtProductId.Text) Or CBMoveType.SelectedValue Is Nothing Then
            MsgBox("Escriba el SKU y elija el movimiento", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Dim movesForm As New WarehouseKardexStockMoves
        movesForm.kardex_product_id = TxtProductId.Text
        movesForm.kardex_move_type_id = CBMoveType.SelectedValue
        ' Whole days: from the first second of the start date to the last of the end date.
        movesForm.kardex_fechaInicio = DateTimePicker1.Value.ToString("yyyy-MM-dd") & " 00:00:00"
        movesForm.kardex_fechaFinal = DateTimePicker2.Value.ToString("yyyy-MM-dd") & " 23:59:59"
        movesForm.Text = "Kardex - " & TxtProductId.Text & " - " & CBMoveType.Text
        movesForm.MdiParent = Me.MdiParent
        movesForm.Show()
    End Sub
End Class
