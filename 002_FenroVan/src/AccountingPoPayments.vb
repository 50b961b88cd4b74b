Imports MySqlConnector

''' <summary>
''' Lists the payments recorded against one accounts-payable invoice, whose id is in Ap_IdTxt, and
''' opens AccountingPaymentForm to add one.
''' </summary>
Public Class AccountingPoPayments

    Private Sub AccountingPoPayments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _LoadPaymentList()
    End Sub

    ' AccountingAP sets Ap_IdTxt last; a window already open then shows the newly chosen invoice.
    Private Sub Ap_IdTxt_TextChanged(sender As Object, e As EventArgs) Handles Ap_IdTxt.TextChanged
        ' While the form is hidden this is skipped because Load runs the query on first show.
        If Visible Then _LoadPaymentList()
    End Sub

    Public Sub _LoadPaymentList()
        Dim cmd As New MySqlCommand
        ' Payments are matched by invoice (ap_id), not by pay note; the LEFT JOINs keep a payment
        ' whose form or user is missing, with that column blank.
        cmd.CommandText = "SELECT p.id AS '#Pago', p.amount AS 'Monto', f.payment_form_name AS 'FormaPago', p.bank_name AS 'Banco', " &
                          "p.reference AS 'Referencia', p.comments AS 'Comentarios', p.date_created AS 'Fecha', u.user_name AS 'Usuario' " &
                          "FROM paynote_payment AS p LEFT JOIN payment_form AS f ON f.payment_form_id = p.payment_form_id " &
                          "LEFT JOIN `user` AS u ON u.user_id = p.user_id WHERE p.ap_id = @ap_id ORDER BY p.id"
        cmd.Parameters.AddWithValue("@ap_id", Ap_IdTxt.Text)
        Dim ds As DataSet = _GetDataSet(cmd, "ds_payment_list")
        DataGridView1.DataSource = ds.Tables(0)
        GroupBox2.Text = "Pagos: " & ds.Tables(0).Rows.Count
    End Sub

    Private Sub NewPaymentBTN_Click(sender As Object, e As EventArgs) Handles NewPaymentBTN.Click
        ' Both values are copied before ShowDialog, which blocks until the payment window closes.
        AccountingPaymentForm.ApIdTXT.Text = Ap_IdTxt.Text
        AccountingPaymentForm.InvoiceNbrTXT.Text = InvoiceNbrTXT.Text
        AccountingPaymentForm.ShowDialog()
    End Sub
End Class
