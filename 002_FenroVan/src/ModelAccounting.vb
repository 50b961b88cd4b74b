Imports MySqlConnector

Module ModelAccounting

    Public Sub _addAP_Payment(ap_id As Integer, amount As Decimal, invoice_nbr As String, bank_name As String, payment_form_id As Integer, reference As String, comments As String)
        Throw New NotImplementedException("ModelAccounting._addAP_Payment")
    End Sub

    Public Sub _updAP_PaymentStatus(ap_id As Integer)
        Throw New NotImplementedException("ModelAccounting._updAP_PaymentStatus")
    End Sub
End Module
