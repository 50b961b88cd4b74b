Imports MySqlConnector

Module ModelAccounting

    ''' <summary>
    ''' Registra un pago de una factura de proveedor (accounts_payable) como pago de su nota de pago.
    ''' </summary>
    Public Sub _addAP_Payment(ap_id As Integer, amount As Decimal, invoice_nbr As String, bank_name As String, payment_form_id As Integer, reference As String, comments As String)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "INSERT INTO paynote_payment (paynote_id, ap_id, invoice_nbr, bank_name, payment_form_id, reference, comments, amount, user_id, date_created) " &
                          "SELECT paynote_id, @ap_id, @invoice_nbr, @bank_name, @payment_form_id, @reference, @comments, @amount, @user_id, NOW() FROM accounts_payable WHERE ap_id = @ap_id"
        cmd.Parameters.AddWithValue("@ap_id", ap_id)
        cmd.Parameters.AddWithValue("@invoice_nbr", invoice_nbr)
        cmd.Parameters.AddWithValue("@bank_name", bank_name)
        cmd.Parameters.AddWithValue("@payment_form_id", payment_form_id)
        cmd.Parameters.AddWithValue("@reference", reference)
        cmd.Parameters.AddWithValue("@comments", comments)
        cmd.Parameters.AddWithValue("@amount", amount)
        cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _InsertUpdateData(cmd)
    End Sub

    ''' <summary>
    ''' Pone el estatus de la factura segun lo pagado: 1 Pendiente, 2 Pago parcial, 3 Pagada (total sin IVA cubierto).
    ''' </summary>
    Public Sub _updAP_PaymentStatus(ap_id As Integer)
        Dim cmd As New MySqlCommand
        cmd.CommandText = "UPDATE accounts_payable AS a SET a.current_status_id = " &
                          "(SELECT CASE WHEN IFNULL(SUM(p.amount), 0) <= 0 THEN 1 WHEN SUM(p.amount) < a.extended_cost_tax_exc THEN 2 ELSE 3 END " &
                          "FROM paynote_payment AS p WHERE p.ap_id = a.ap_id) WHERE a.ap_id = @ap_id"
        cmd.Parameters.AddWithValue("@ap_id", ap_id)
        _InsertUpdateData(cmd)
    End Sub
End Module
