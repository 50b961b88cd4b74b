' Records a payment against an accounts-payable entry. On load the payment-form combo is filled
' from the payment_form table plus a placeholder row. The OK button validates the inputs, then
' saves the payment, updates the entry's status and refreshes the open payment list, in that
' order.
Imports MySqlConnector

Public Class AccountingPaymentForm

    Private Sub AccountingPaymentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        ' The placeholder has id 0, which the click handler treats as no selection. ORDER BY 2
        ' sorts it by name together with the real rows.
        cmd.CommandText = "SELECT 0 as 'payment_form_id', '--Elija una opcion--' as 'payment_form_name' UNION " &
                          "SELECT payment_form_id, payment_form_name FROM payment_form ORDER BY 2"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_list")
        With PaymentFormCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "payment_form_name"
            .ValueMember = "payment_form_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Blank or non-numeric text is rejected here, before either check below
        ' runs.
        Dim vApID As Integer
        Dim vAmount As Decimal
        If Not Integer.TryParse(ApIdTXT.Text, vApID) OrElse Not Decimal.TryParse(AmountTXT.Text, vAmount) Then
            MsgBox("Ingrese un valor numérico válido", vbCritical)
            Exit Sub
        End If
        ' The selected id comes back as text and is implicitly converted to Integer.
        Dim vPaymentForm As Integer = PaymentFormCB.SelectedValue.ToString
        Dim vInvoiceNbr As String = InvoiceNbrTXT.Text
        Dim vBankName As String = Convert.ToString(BankNameCB.SelectedItem)
        Dim vReference As String = ReferenceTXT.Text
        Dim vComments As String = CommentsTXT.Text

        If vAmount <= 0 Then
            MsgBox("No puede registrar un pago en cero", vbCritical)
        Else
            If vPaymentForm = 0 Then
                MsgBox("Seleccione su forma de pago", vbCritical)
            Else
                ' The payment is inserted before the status update, so the status can reflect it.
                Call _addAP_Payment(vApID, vAmount, vInvoiceNbr, vBankName, vPaymentForm, vReference, vComments)
                Call _updAP_PaymentStatus(vApID)
                AccountingPoPayments._LoadPaymentList()

                ' The form closes only after a successful save. Validation failures leave it open
                ' for correction.
                Me.Dispose()
            End If
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub
End Class
