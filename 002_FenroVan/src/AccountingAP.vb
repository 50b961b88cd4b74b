' Lists accounts payable in a grid, filtered by supplier, status, invoice number text and creation
' date, and passes a chosen invoice to the payment form. Load fills the two filter combo boxes,
' each with a value-0 row that means no filter, and sets the default date range. The search button
' runs _Search, which builds the query from the filters, rebuilds the grid columns, binds the
' result and then calls _getTotals to sum the pre-tax totals. Double-clicking an invoice number
' copies that row's values into AccountingPoPayments and shows it.
Option Explicit On
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports MySqlConnector



Imports Telerik.WinControls.UI

Public Class AccountingAP

    Private Sub AccountingAP_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '1.1.-Populating the supplier combobox
        Dim Cmd As New MySqlCommand
        ' The UNION adds a row with id 0 that stands for no supplier, and _Search skips the
        ' supplier filter when that id is selected. ORDER BY 2 sorts the whole union by name,
        ' including that row.
        Cmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        Dim Dts As DataSet = ModelMain._GetDataSet(Cmd, "ds_supplier_list")
        With CBSupplier_id
            .DataSource = Dts.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With

        '1.2.-Populating the status combobox
        Cmd.CommandText = "SELECT 0 AS 'accounts_payable_status_id', '--Todos--' AS 'accounts_payable_status_name' UNION SELECT accounts_payable_status_id,accounts_payable_status_name FROM accounts_payable_status ORDER BY 1;"
        Dim Dtss As DataSet = ModelMain._GetDataSet(Cmd, "ds_status_list")
        With StatusIdCB
            .DataSource = Dtss.Tables(0)
            .DisplayMember = "accounts_payable_status_name"
            .ValueMember = "accounts_payable_status_id"
            .SelectedIndex = 0
        End With
        '2.-De Hoy a Hoy
        DateTimePicker1.Value = DateTime.Now.AddDays(0)
        ' The default range runs from today through tomorrow. Because _Search adds a day to the
        ' upper bound, rows created on either day match when the date filter is on.
        DateTimePicker2.Value = DateTime.Now.AddDays(+1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        _Search()
    End Sub

    Private Sub _Search()
        'Parameters
        'Dates
        Dim dated As Date = Convert.ToDateTime(DateTimePicker1.Text)
        ' The fixed yyyy-MM-dd form lets the later string comparison FromDate > ToDate order dates
        ' correctly, character by character. It is also the form the SQL literals below use.
        Dim FromDate As String = String.Format("{0:yyyy-MM-dd}", dated)
        Dim datea As Date = Convert.ToDateTime(DateTimePicker2.Text)
        Dim ToDate As String = String.Format("{0:yyyy-MM-dd}", datea)
        ' Both ids are converted implicitly from the selected value's text. A value of 0 is the
        ' combo's no-filter row and disables that filter.
        Dim supplier_id As Integer = CBSupplier_id.SelectedValue.ToString
        Dim status_id As Integer = StatusIdCB.SelectedValue.ToString
        Dim SearchExpression As String = SearchTxt.Text
        'Search Procedure
        Dim Cmd As New MySqlCommand
        ' Clearing the columns and the data source means the layout below starts from an empty
        ' grid on every search. Without this, the check box column would be inserted again.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing

        ' The status bar shows progress while the query runs, and every exit path below resets it
        ' to "...".
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."
        Cmd.CommandText = "SELECT * FROM mu_v_accounts_payable AS a WHERE 1=1 "
        ' Only text of four or more characters filters; shorter input is ignored. The % wrappers
        ' turn it into a substring match on the invoice number.
        If Len(SearchExpression) > 3 Then
            Cmd.CommandText += " And (a.invoice_nbr like @search_expression )"
            Cmd.Parameters.AddWithValue("@search_expression", "%" & SearchExpression & "%")
        End If
        If chb_FilterByDate.Checked = True Then
            ' A reversed range resets both pickers to today and leaves before any query runs.
            If FromDate > ToDate Then
                DateTimePicker1.Value = Today
                DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.", vbOKOnly)
                Exit Sub
            End If
        Else
            ' The "0" markers switch off the date clause further down.
            FromDate = "0"
            ToDate = "0"
        End If
        If supplier_id <> 0 Then
            Cmd.CommandText += " AND (a.supplier_id = " & supplier_id & ")"
        End If
        If status_id <> 0 Then
            Cmd.CommandText += " AND (a.current_status_id = " & status_id & ")"
        End If
        If FromDate <> "0" And ToDate <> "0" Then
            ' When both ends are the same day, LIKE matches rows whose date_created text contains
            ' that yyyy-MM-dd string.
            If FromDate = ToDate Then
                Cmd.CommandText += " AND (a.date_created like '%" & FromDate & "%')"
            Else
                ' The upper bound is the midnight after ToDate, so every row created on ToDate is
                ' included.
                Cmd.CommandText += " AND (a.date_created >= '" & FromDate & "' AND a.date_created < DATE_ADD('" & ToDate & "', INTERVAL 1 DAY))"
            End If
        End If
        Cmd.CommandText += " ORDER BY date_created"
        Dim Dts As DataSet = ModelMain._GetDataSet(Cmd, "ds_orderlist")
        Dim primary_rows As Integer = Dts.Tables(0).Rows.Count
        If primary_rows <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & primary_rows & " registros"
            DataGridView1.AutoGenerateColumns = False

            'Adding CheckBoxes
            DataGridView1.ColumnCount = 9

            Dim Col As New DataGridViewCheckBoxColumn
            Col.HeaderText = ""
            Col.Width = 25
            Col.Name = "chk"

            DataGridView1.Columns.Insert(0, Col)
            DataGridView1.Columns(1).Name = "ap_id"
            DataGridView1.Columns(1).HeaderText = "#APiD"
            DataGridView1.Columns(1).DataPropertyName = "ap_id"
            DataGridView1.Columns(1).Width = 60
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(2).Name = "invoice_nbr"
            DataGridView1.Columns(2).HeaderText = "No.Factura"
            DataGridView1.Columns(2).DataPropertyName = "invoice_nbr"
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(3).Name = "invoice_date"
            DataGridView1.Columns(3).HeaderText = "FechaFactura"
            DataGridView1.Columns(3).DataPropertyName = "invoice_date"
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(3).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(4).Name = "accounts_payable_status_name"
            DataGridView1.Columns(4).HeaderText = "EstatusActual"
            DataGridView1.Columns(4).DataPropertyName = "accounts_payable_status_name"
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(4).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(5).Name = "user_name"
            DataGridView1.Columns(5).HeaderText = "CreadaPor"
            DataGridView1.Columns(5).DataPropertyName = "user_name"
            DataGridView1.Columns(5).ReadOnly = True
            DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(5).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(6).Name = "date_created"
            DataGridView1.Columns(6).HeaderText = "FechaCreacion"
            DataGridView1.Columns(6).DataPropertyName = "date_created"
            DataGridView1.Columns(6).ReadOnly = True
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(6).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(7).Name = "extended_cost_tax_exc"
            DataGridView1.Columns(7).HeaderText = "Total(s/IVA)"
            DataGridView1.Columns(7).DataPropertyName = "extended_cost_tax_exc"
            DataGridView1.Columns(7).ReadOnly = True
            DataGridView1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(7).Resizable = DataGridViewTriState.True
            DataGridView1.Columns(8).Name = "supplier_name"
            DataGridView1.Columns(8).HeaderText = "Proveedor"
            DataGridView1.Columns(8).DataPropertyName = "supplier_name"
            DataGridView1.Columns(8).Width = 70
            DataGridView1.Columns(8).ReadOnly = True
            DataGridView1.Columns(9).Name = "paynote_id"
            DataGridView1.Columns(9).HeaderText = "NotaPago"
            DataGridView1.Columns(9).DataPropertyName = "paynote_id"
            DataGridView1.Columns(9).ReadOnly = True
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(9).Resizable = DataGridViewTriState.True

            'Adding to Grid
            DataGridView1.DataSource = Dts.Tables(0)

            MDIParent1.MDIMessage_lbl.Text = "..."

            ' Totals are read from the grid after binding, so they cover exactly the rows shown.
            _getTotals()
        End If
    End Sub

    ''' <summary>
    ''' Sums the pre-tax total column over every grid row, counting DBNull as zero. The result is
    ''' shown with group separators and two decimals, so 1234.5 becomes 1,234.50 in a culture that
    ''' uses those separators.
    ''' </summary>
    Private Sub _getTotals()
        Dim total_amount As Decimal
        For i As Integer = 0 To DataGridView1.Rows.Count - 1 Step 1
            If IsDBNull(DataGridView1.Rows(i).Cells("extended_cost_tax_exc").Value) Then
                total_amount += 0
            Else
                total_amount += DataGridView1.Rows(i).Cells("extended_cost_tax_exc").Value
            End If
        Next
        TXTTotalAmount.Text = total_amount.ToString("0,0.00")
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Column 2 is the invoice number once the check box column has been inserted, and RowIndex
        ' >= 0 ignores double-clicks on the header. The row's id, invoice number and payment note
        ' are copied into the payment form's fields before it is shown.
        If e.ColumnIndex = 2 AndAlso e.RowIndex >= 0 Then
            Dim SelectedAP_ID As Integer = DataGridView1.CurrentRow.Cells("ap_id").Value
            AccountingPoPayments.InvoiceNbrTXT.Text = DataGridView1.CurrentRow.Cells("invoice_nbr").Value
            ' Convert.ToString lets a DBNull payment note pass without throwing.
            AccountingPoPayments.PayNoteiDLBL.Text = Convert.ToString(DataGridView1.CurrentRow.Cells("paynote_id").Value)
            AccountingPoPayments.Ap_IdTxt.Text = SelectedAP_ID
            AccountingPoPayments.Show()
        End If
    End Sub

End Class
