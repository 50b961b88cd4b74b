Imports MySqlConnector

''' <summary>
''' Shows a pay note's header and its invoices from the mu_v_paynote_header and
''' mu_v_accounts_payable views; both Load and a change of the id go through _LoadPayNote.
''' </summary>
Public Class AccountingPayNotesForm

    Private Sub AccountingPayNotesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _LoadPayNote()
    End Sub

    ' AccountingPayNotesList sets the id before Show; a window already open then shows the new note.
    Private Sub PayNoteIdTxt_TextChanged(sender As Object, e As EventArgs) Handles PayNoteIdTxt.TextChanged
        ' While the form is hidden this is skipped because Load will query on first show, so an id
        ' set before Show is read only once.
        If Visible Then _LoadPayNote()
    End Sub

    Private Sub _LoadPayNote()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT * FROM mu_v_paynote_header WHERE paynote_id = @paynote_id"
        cmd.Parameters.AddWithValue("@paynote_id", PayNoteIdTxt.Text)
        Dim dt As DataTable = _GetDataSet(cmd, "ds_paynote").Tables(0)
        ' With no header row the header fields keep their old text, yet the invoice grid below is
        ' still refilled.
        If dt.Rows.Count > 0 Then
            Dim row As DataRow = dt.Rows(0)
            SupplierTXT.Text = row("supplier_name").ToString
            StatusTXT.Text = row("status_name").ToString
            DateCreatedTXT.Text = row("date_created").ToString
            UserTXT.Text = row("user_fullname").ToString
            ' A null total shows as 0.00.
            TotalTXT.Text = If(IsDBNull(row("extended_cost_tax_exc")), 0D, CDec(row("extended_cost_tax_exc"))).ToString("0,0.00")
            CommentsTXT.Text = row("comments").ToString
        End If

        ' The invoices of the note.
        cmd.CommandText = "SELECT ap_id AS '#APiD', invoice_nbr AS 'No.Factura', invoice_date AS 'FechaFactura', accounts_payable_status_name AS 'EstatusActual', " &
                          "extended_cost_tax_exc AS 'Total(s/IVA)' FROM mu_v_accounts_payable WHERE paynote_id = @paynote_id ORDER BY ap_id"
        ' The command is reused, so @paynote_id carries over to this invoice query.
        Dim ds As DataSet = _GetDataSet(cmd, "ds_paynote_invoices")
        DataGridView1.DataSource = ds.Tables(0)
        GroupBox2.Text = "Facturas: " & ds.Tables(0).Rows.Count
    End Sub
End Class
