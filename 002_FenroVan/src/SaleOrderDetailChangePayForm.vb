' Lets the user change a sale order's payment method: loading fills the combo box with the
' methods, and confirming saves the chosen id to the order header and shows its name on the detail
' form.
Imports MySqlConnector

Public Class SaleOrderDetailChangePayForm

    Private Sub SaleOrderDetailChangePayForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim SelectSQL As String
        Dim DtsetHeader As DataSet
        Dim cmdHeader As New MySqlCommand
        SelectSQL = "SELECT payment_id,payment_name FROM sale_order_payment_list order by payment_name"
        cmdHeader.CommandText = SelectSQL
        DtsetHeader = _GetDataSet(cmdHeader, "ds_list")
        ' Items show payment_name, but SelectedValue returns payment_id for the update; index 0
        ' preselects the alphabetically first method.
        With NewPaymentForm
            .DataSource = DtsetHeader.Tables(0)
            .DisplayMember = "payment_name"
            .ValueMember = "payment_id"
            .SelectedIndex = 0
        End With

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim SQLString As String
        Dim SaleOrderID As Integer
        Dim PaymentID As String
        Dim cmd As New MySqlCommand
        SaleOrderID = Me.SaleOrderIDTxt.Text
        PaymentID = Me.NewPaymentForm.SelectedValue
        ' An id of 0 means no order is loaded, so nothing is updated.
        If SaleOrderID <> 0 Then
            SQLString = "UPDATE sale_order_header SET payment_id = @payment_id WHERE sale_order_id = " & SaleOrderID
            cmd.CommandText = SQLString
            cmd.Parameters.AddWithValue("@payment_id", PaymentID)
            _InsertUpdateData(cmd)
            ' The detail form shows the new method name without querying the database again.
            SaleOrderDetailForm.PaymentNameTxt.Text = Me.NewPaymentForm.Text
            Me.Dispose()
        Else
            MsgBox("No se seleccino un pedido de venta", vbInformation, "Aviso")
        End If
    End Sub
End Class
