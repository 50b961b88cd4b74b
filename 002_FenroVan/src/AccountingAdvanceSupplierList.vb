' Lists supplier advance payments in a grid, filtered by an optional supplier, an optional range
' on the payment date and an optional text match on the advance id. The load handler fills the
' supplier combo, and _Search treats its zero-valued placeholder row as no supplier filter.
' _Search builds a single SQL query by appending AND clauses to a WHERE 1 = 1 base, fills a
' DataSet through _GetDataSet, binds seven hand-defined columns and shades advances with nothing
' left. Double-clicking an id cell opens AccountingAdvanceSupplierForm for that id, and the create
' button opens AccountingAdvanceSupplier as a modal dialog.
Imports MySqlConnector

Public Class AccountingAdvanceSupplierList
    Private Sub AccountingAdvanceSupplierList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sp_cmd As New MySqlCommand
        ' The UNION adds a placeholder row with id 0 to the active suppliers. ORDER BY 2 sorts the
        ' combined rows by name, so the placeholder takes its place in that name order, and
        ' SelectedIndex 0 below selects whichever row sorts first.
        sp_cmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        Dim ds_supplier_list As DataSet = _GetDataSet(sp_cmd, "ds_supplier_list")
        With SupplierIdCBX
            .DataSource = ds_supplier_list.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub SearchBTN_Click(sender As Object, e As EventArgs) Handles SearchBTN.Click
        _Search()
    End Sub

    Private Sub _Search()
        ' The pickers' displayed text is parsed back to dates and reformatted as yyyy-MM-dd. Text
        ' in that form sorts in the same order as the dates, which the range check below relies
        ' on.
        Dim dateTime1 As DateTime = Convert.ToDateTime(DateTimePicker1.Text)
        Dim DateStr1 As String = String.Format("{0:yyyy-MM-dd}", dateTime1)
        Dim dateTime2 As DateTime = Convert.ToDateTime(DateTimePicker2.Text)
        Dim DateStr2 As String = String.Format("{0:yyyy-MM-dd}", dateTime2)
        ' SELECTED COMBO ITEM
        Dim supp_id As Integer = CInt(SupplierIdCBX.SelectedValue.ToString())
        ' SEARCH ITEM
        Dim Search As String = SearchTXT.Text
        Dim rowcounter As Integer
        Dim ds_orderlist As DataSet
        Dim sp_CMDf As New MySqlCommand
        ' CLEAR DATAGRID
        DataGridView1.Columns.Clear()
        ' Clearing the columns and data source before querying means an empty result leaves no
        ' rows from the previous search behind.
        DataGridView1.DataSource = Nothing
        ' ===============================
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."
        ' SEARCH 
        sp_CMDf.CommandText = "SELECT
	                        a.advance_supplier_id,
	                        b.supplier_name,
	                        a.amount,
	                        a.date_created,
	                        a.date_payed,
	                        c.user_name,
	                        CASE 
	                        WHEN (SELECT sum(z.amount) FROM paynote_payment as z WHERE z.advance_supplier_id = a.advance_supplier_id limit 1) IS NULL THEN
		                    0
	                        ELSE
		                    (SELECT sum(z.amount) FROM paynote_payment as z WHERE z.advance_supplier_id = a.advance_supplier_id limit 1)
                            END AS tied,
                            CASE 
	                        WHEN (SELECT sum(z.amount) FROM paynote_payment as z WHERE z.advance_supplier_id = a.advance_supplier_id limit 1) IS NULL THEN
		                    a.amount
	                        ELSE
		                    a.amount - (SELECT sum(z.amount) FROM paynote_payment as z WHERE z.advance_supplier_id = a.advance_supplier_id limit 1)
                            END AS rest
                            FROM
	                        advance_supplier AS a
	                        LEFT JOIN supplier AS b ON b.supplier_id = a.supplier_id
	                        LEFT JOIN `user` AS c ON c.user_id = a.user_id"
        ' Starting with 1 = 1 lets each optional filter below be appended as an AND clause,
        ' whatever combination is active. In the SELECT above, tied is the sum of paynote_payment
        ' amounts linked to the advance, or 0 when there are none, and rest is amount minus tied.
        ' An advance of 1000 with payments of 300 and 200 gives tied 500 and rest 500, and with no
        ' payments it gives tied 0 and rest 1000.
        sp_CMDf.CommandText &= " WHERE 1 = 1"
        ' SEARCH VARIABLE
        If Len(Search) > 3 Then
            ' Only search text longer than three characters filters. It is matched anywhere in the
            ' advance id, so 1234 finds ids 1234 and 51234. Shorter text is ignored rather than
            ' rejected.
            sp_CMDf.CommandText &= " And (a.advance_supplier_id like @search )"
            sp_CMDf.Parameters.AddWithValue("@search", "%" & Search & "%")
        End If
        ' CHECKEAR SI EL CHEKBOX DE FECHAS ESTA ACTIVO
        If FilterByDateCHB.Checked = True Then
            ' Comparing the strings works because both are yyyy-MM-dd. An inverted range resets
            ' both pickers to today, shows a warning and returns before any query runs, leaving
            ' the grid empty.
            If DateStr1 > DateStr2 Then ' SI LA FECHA FINAL ES MENOR QUE LA INICIAL
                ' MUESTRO UN MENSAJE Y CAMBIO LOS CONTROLES A LA FECHA DE HOY
                DateTimePicker1.Value = Today
                DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.", vbCritical, "Aviso")
                Exit Sub
            End If
        Else
            ' "0" is a sentinel that tells the date block below to add no date clause.
            DateStr1 = "0"
            DateStr2 = "0"
        End If
        ' =========================
        ' SEARCH BY SUPPLIER
        If supp_id <> 0 Then sp_CMDf.CommandText &= " AND (a.supplier_id = " & supp_id & ")"
        ' IF DATES ARE NOT SET TO ZERO
        If DateStr1 <> "0" And DateStr2 <> "0" Then
            ' Equal dates match any date_payed whose text contains that day. Otherwise the upper
            ' bound is the start of the day after the end date, so a payment made late on the end
            ' day still falls inside the range.
            If DateStr1 = DateStr2 Then
                ' SHOW ONLY DATE 1 DETAILS
                sp_CMDf.CommandText &= " AND (a.date_payed like '%" & DateStr1 & "%')"
            Else
                ' SHOW DETAILS BETWEEN 2 DATES BOTH, ONLY IF DATE 1 IS SMALLER THAN DATE 2
                sp_CMDf.CommandText &= " AND (a.date_payed >= '" & DateStr1 & "' AND a.date_payed < DATE_ADD('" & DateStr2 & "', INTERVAL 1 DAY))"
            End If
        End If
        ' The highest advance ids are listed first.
        sp_CMDf.CommandText &= " ORDER BY a.advance_supplier_id DESC"
        ' FILLING DATA SET...
        ds_orderlist = _GetDataSet(sp_CMDf, "ds_orderlist")
        ' TOTAL RECORDS
        rowcounter = ds_orderlist.Tables(0).Rows.Count
        ' SETTING STYLES TO DATAGRID AND SHOWING DATA SET RECORDS
        If rowcounter = 0 Then
            ' With zero results the grid stays cleared, and the count is reported in the group box
            ' and in a message box.
            GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & rowcounter & " registros"
            ' With automatic columns off, only the seven columns defined here are shown. Each is
            ' bound by DataPropertyName to a query column, so date_created is fetched but not
            ' displayed. The Name values are what the cell lookups by name below and in the
            ' double-click handler rely on.
            DataGridView1.AutoGenerateColumns = False
            DataGridView1.ColumnCount = 7
            ' ================ Id
            DataGridView1.Columns(0).Name = "advance_supplier_id"
            DataGridView1.Columns(0).HeaderText = "#Anticipo"
            DataGridView1.Columns(0).DataPropertyName = "advance_supplier_id"
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(0).Resizable = DataGridViewTriState.True
            ' ================ Supplier
            DataGridView1.Columns(1).Name = "supplier_name"
            DataGridView1.Columns(1).HeaderText = "Proveedor"
            DataGridView1.Columns(1).DataPropertyName = "supplier_name"
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(1).Resizable = DataGridViewTriState.True
            ' ================ Payment date
            DataGridView1.Columns(2).Name = "date_payed"
            DataGridView1.Columns(2).HeaderText = "DiaPago"
            DataGridView1.Columns(2).DataPropertyName = "date_payed"
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Resizable = DataGridViewTriState.True
            ' ================ User
            DataGridView1.Columns(3).Name = "user_name"
            DataGridView1.Columns(3).HeaderText = "Usuario"
            DataGridView1.Columns(3).DataPropertyName = "user_name"
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(3).Resizable = DataGridViewTriState.True
            ' ================ Amount
            DataGridView1.Columns(4).Name = "amount"
            DataGridView1.Columns(4).HeaderText = "Monto"
            DataGridView1.Columns(4).DataPropertyName = "amount"
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(4).Resizable = DataGridViewTriState.True
            ' ================ Tied
            DataGridView1.Columns(5).Name = "tied"
            DataGridView1.Columns(5).HeaderText = "Comprobado"
            DataGridView1.Columns(5).DataPropertyName = "tied"
            DataGridView1.Columns(5).ReadOnly = True
            DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(5).Resizable = DataGridViewTriState.True
            ' ================ Rest
            DataGridView1.Columns(6).Name = "rest"
            DataGridView1.Columns(6).HeaderText = "Restante"
            DataGridView1.Columns(6).DataPropertyName = "rest"
            DataGridView1.Columns(6).ReadOnly = True
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(6).Resizable = DataGridViewTriState.True
            ' FINALLY ADD DATA
            DataGridView1.DataSource = ds_orderlist.Tables(0)
            ' CHANGE BG COLOR TO GREY IF REST IS ZERO
            For item As Integer = 0 To DataGridView1.Rows.Count - 1
                ' Rows whose rest cell compares equal to "0" are shaded grey, marking advances
                ' whose linked payments add up to their full amount.
                If DataGridView1.Rows(item).Cells("rest").Value = "0" Then
                    DataGridView1.Rows(item).DefaultCellStyle.BackColor = Color.FromArgb(191, 191, 191)
                End If
            Next
            ' ====================
            MDIParent1.MDIMessage_lbl.Text = "..."
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Only double-clicks on the id column of a data row respond; RowIndex is -1 for the header
        ' row.
        If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
            Dim adv_id As String = DataGridView1.Rows(e.RowIndex).Cells("advance_supplier_id").Value
            ' The id is written into AdvanceIdTXT on the form's default instance before Show, so
            ' the form opens non-modally with that id already set.
            AccountingAdvanceSupplierForm.AdvanceIdTXT.Text = adv_id
            AccountingAdvanceSupplierForm.Show()
        End If
    End Sub

    Private Sub CreateAdvanceSupplierBTN_Click(sender As Object, e As EventArgs) Handles CreateAdvanceSupplierBTN.Click
        AccountingAdvanceSupplier.ShowDialog()
    End Sub
End Class
