Imports MySqlConnector

''' <summary>
''' Shows one supplier advance read-only, with how much of it payments already use and what is left.
''' </summary>
Public Class AccountingAdvanceSupplierForm

    ' AccountingAdvanceSupplierList sets the id before Show, also on a window already open.
    Private Sub AdvanceIdTXT_TextChanged(sender As Object, e As EventArgs) Handles AdvanceIdTXT.TextChanged
        Dim cmd As New MySqlCommand
        ' tied sums the paynote_payment rows charged to this advance, and IFNULL makes it 0 when
        ' there are none; the LEFT JOINs keep the advance when its supplier or user row is
        ' missing.
        cmd.CommandText = "SELECT b.supplier_name, a.amount, a.date_payed, c.user_name, " &
                          "IFNULL((SELECT SUM(z.amount) FROM paynote_payment AS z WHERE z.advance_supplier_id = a.advance_supplier_id), 0) AS tied " &
                          "FROM advance_supplier AS a LEFT JOIN supplier AS b ON b.supplier_id = a.supplier_id " &
                          "LEFT JOIN `user` AS c ON c.user_id = a.user_id WHERE a.advance_supplier_id = @id"
        cmd.Parameters.AddWithValue("@id", AdvanceIdTXT.Text)
        Dim dt As DataTable = _GetDataSet(cmd, "ds_advance").Tables(0)
        ' An unknown id leaves every field as it was.
        If dt.Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = dt.Rows(0)
        SupplierTXT.Text = row("supplier_name").ToString
        AmountTXT.Text = CDec(row("amount")).ToString("0,0.00")
        DatePayedTXT.Text = row("date_payed").ToString
        UserTXT.Text = row("user_name").ToString
        TiedTXT.Text = CDec(row("tied")).ToString("0,0.00")
        ' Rest is amount minus tied: 1000 advanced with 250 tied shows 750.00.
        RestTXT.Text = (CDec(row("amount")) - CDec(row("tied"))).ToString("0,0.00")
    End Sub
End Class
