Imports MySqlConnector

Public Class AccountingInvoiceList

    Private Sub AccountingInvoiceList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _SearchCredit()
    End Sub

    ' The credit notes; AccountingCreditNote calls this after completing one so the list shows its new status.
    Public Sub _SearchCredit()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT a.invoice_credit_note AS 'Folio', b.supplier_name AS 'Proveedor', c.description AS 'Tipo', a.amount AS 'Monto', " &
                          "a.status_credit_note AS 'Estatus', a.date_created AS 'FechaCreacion' FROM credit_note AS a " &
                          "LEFT JOIN supplier AS b ON b.supplier_id = a.supplier_id " &
                          "LEFT JOIN credit_note_type AS c ON c.credit_note_type_id = a.credit_note_type_id ORDER BY a.id DESC"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_credit_note_list")
        DataGridView1.DataSource = ds.Tables(0)
        GroupBox1.Text = "Notas de Credito: " & ds.Tables(0).Rows.Count
    End Sub

    ' A double-click opens the note in AccountingCreditNote's completion mode (Label4 other than "0", folio set before Load).
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        AccountingCreditNote.Label4.Text = "1"
        AccountingCreditNote.InvoiceCreditNoteTXT.Text = DataGridView1.Rows(e.RowIndex).Cells("Folio").Value.ToString
        AccountingCreditNote.ShowDialog()
    End Sub

    Private Sub InvoiceListBTN_Click(sender As Object, e As EventArgs) Handles InvoiceListBTN.Click
        AccountingAP.Show()
        AccountingAP.MdiParent = MDIParent1
    End Sub
End Class
