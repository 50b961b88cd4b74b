' Lets the user pick a purchase cancel type loaded from the database and enter a reason, then
' passes both to PurchaseOrderList through its ex_ fields and disposes the form.
Imports MySqlConnector

Public Class PurchaseOrderCancelList
    Private Sub PurchaseOrderCancelList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' CANCEL TYPE CB
        Dim sql_SelectCancelType As New MySqlCommand
        sql_SelectCancelType.CommandText = "SELECT cancel_type_id, cancel_type_name FROM purchase_cancel_type"
        Dim ds_type = _GetDataSet(sql_SelectCancelType, "ds_list")
        With CancelationTypeCB
            .DataSource = ds_type.Tables(0)
            .DisplayMember = "cancel_type_name"
            .ValueMember = "cancel_type_id"
            ' Preselects the first type, so SelectedValue already holds an id when Button1 is
            ' clicked.
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim CancelTypeId As Integer = CInt(CancelationTypeCB.SelectedValue)
        Dim CancelReason As String = CancelationReasonTXT.Text
        ' A reason needs at least five characters; "abcd" (length 4) is rejected and focus returns
        ' to the text box.
        If Len(CancelReason) <= 4 Or IsNothing(CancelReason) = True Then
            MsgBox("Escriba la razon de la cancelación.", MsgBoxStyle.Exclamation, "Error")
            CancelationReasonTXT.Focus()
        Else
            ' The values are copied out before Dispose, because this form keeps nothing
            ' afterwards.
            PurchaseOrderList.ex_cancel_type_id = CancelTypeId
            PurchaseOrderList.ex_cancel_reason = CancelReason
            Me.Dispose()
        End If
    End Sub
End Class
