Imports MySqlConnector

''' <summary>
''' Records an advance paid to a supplier: Load fills the supplier list, Guardar checks the choice
''' and the amount and inserts one advance_supplier row, and both buttons close the window by
''' disposing it.
''' </summary>
Public Class AccountingAdvanceSupplier

    Private Sub AccountingAdvanceSupplier_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        ' supplier_id 0 is the placeholder; Guardar refuses it.
        cmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_supplier_list")
        With SupplierIdCBX
            .DataSource = ds.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub SaveBTN_Click(sender As Object, e As EventArgs) Handles SaveBTN.Click
        ' An empty box becomes 0 and is refused below; text that is not a number makes CDec throw
        ' before any check runs.
        Dim amount As Decimal = If(AmountTXT.Text = "", 0D, CDec(AmountTXT.Text))

        ' SelectedValue is compared as text, so the placeholder's 0 reads "0".
        If SupplierIdCBX.SelectedValue.ToString = "0" Then
            MsgBox("Seleccione un proveedor", 16, "Aviso")
        ElseIf amount <= 0 Then
            MsgBox("No puede registrar un anticipo en cero", 16, "Aviso")
        Else
            Dim cmd As New MySqlCommand
            cmd.CommandText = "INSERT INTO advance_supplier (supplier_id, amount, date_created, date_payed, user_id) VALUES (@supplier_id, @amount, NOW(), @date_payed, @user_id)"
            cmd.Parameters.AddWithValue("@supplier_id", SupplierIdCBX.SelectedValue.ToString)
            cmd.Parameters.AddWithValue("@amount", amount)
            cmd.Parameters.AddWithValue("@date_payed", DatePayedDTP.Value)
            cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
            ' date_created comes from the server's NOW(), date_payed from the picker and the user
            ' id from MDIParent1's status label.
            _InsertUpdateData(cmd)
            ' Closes the window before the confirmation shows.
            Dispose()
            MsgBox("Anticipo guardado", 64, "Aviso")
        End If
    End Sub

    Private Sub CloseBTN_Click(sender As Object, e As EventArgs) Handles CloseBTN.Click
        Dispose()
    End Sub
End Class
