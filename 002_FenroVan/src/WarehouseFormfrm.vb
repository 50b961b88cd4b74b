' Collects a new warehouse's name, reference and two address lines and inserts them as an active
' row through ModelMain, then refreshes the warehouse list form and closes itself.
Imports MySqlConnector

Public Class WarehouseFormfrm
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim insertWarehouse As New MySqlCommand

        ' Name is checked before reference, so only the first empty required field is reported and
        ' focused, and nothing is saved.
        If (Len(WarehouseNameTxt.Text) <= 0) Or IsNothing(WarehouseNameTxt.Text) Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            WarehouseNameTxt.Select()
        ElseIf (Len(ReferenceTxt.Text) <= 0) Or IsNothing(ReferenceTxt.Text) Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            ReferenceTxt.Select()
        Else
            ' Address fields are optional and may be stored as empty strings; active is always 1.
            insertWarehouse.CommandText = "INSERT INTO `warehouse` (`warehouse_name`, `reference`, `address_1`, `address_2`, `active`) VALUES (@warehouse_name, @reference, @address_1, @address_2, 1);"
            insertWarehouse.Parameters.AddWithValue("@warehouse_name", WarehouseNameTxt.Text)
            insertWarehouse.Parameters.AddWithValue("@reference", ReferenceTxt.Text)
            insertWarehouse.Parameters.AddWithValue("@address_1", Address1Txt.Text)
            insertWarehouse.Parameters.AddWithValue("@address_2", Address2Txt.Text)

            ModelMain._InsertUpdateData(insertWarehouse)

            My.Forms.WarehouseListfrm.LoadDataGridViewWarehouseList("Todos")
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Closes without saving any entered data.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub
End Class
