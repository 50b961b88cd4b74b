' Lets the user search pay note headers and open one for detail. On load, two combo boxes are
' filled from the database, and each gets a zero-id placeholder row. _Search, run by the button,
' builds a query on the header view from the text box, the supplier combo and an optional date
' range. It then binds the rows to a grid whose columns it rebuilds each time. Double-clicking a
' pay note id hands that id to the pay notes form and shows it inside the MDI parent.
Imports MySqlConnector
Imports Telerik.WinControls

Public Class AccountingPayNotesList

    Private Sub AccountingPayNotesList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand

        ' The UNION adds a row with id 0 next to the active suppliers; _Search treats a supplier
        ' id of 0 as "no supplier filter".
        cmd.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        Dim ds_supplier_list As DataSet = _GetDataSet(cmd, "ds_supplier_list")
        Dim ds_status_list As DataSet

        With CBSupplier_id
            .DataSource = ds_supplier_list.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With

        ' Same placeholder pattern for statuses, where id 0 labelled as "all" sits next to the
        ' real paynote_status rows.
        cmd.CommandText = "SELECT 0 AS 'status_id', '--Todos--' AS 'status_name' UNION SELECT status_id,status_name FROM paynote_status ORDER BY 2;"
        ds_status_list = _GetDataSet(cmd, "ds_status_list")

        With StatusIdCB
            .DataSource = ds_status_list.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "status_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        _Search()
    End Sub

    Public Sub _Search()
        ' The pickers' Text is parsed and reformatted as zero-padded year-month-day strings. That
        ' way the later string comparison and the SQL literals both follow calendar order.
        Dim dtpvalue2 As DateTime = Convert.ToDateTime(DateTimePicker1.Text)
        Dim fd_dtvalue As String = String.Format("{0:yyyy-MM-dd}", dtpvalue2)

        Dim dtpvalue As DateTime = Convert.ToDateTime(DateTimePicker2.Text)
        Dim sd_dtvalue As String = String.Format("{0:yyyy-MM-dd}", dtpvalue)

        ' SelectedValue comes from the supplier_id column and is converted implicitly from its
        ' string form to Integer.
        Dim supplier_id As Integer = CBSupplier_id.SelectedValue.ToString

        Dim ResultCount As Integer

        Dim searchtext As String = SearchTxt.Text

        Dim ds_orderlist As DataSet
        Dim cmd As New MySqlCommand

        ' The grid is cleared before each search, so columns from an earlier search do not pile up
        ' when they are rebuilt below.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."

        cmd.CommandText = "SELECT * FROM mu_v_paynote_header as a WHERE 1=1 "

        ' Only text longer than three characters filters by paynote_id. For example, "123" is
        ' ignored and "1234" is bound as a parameter.
        If Len(searchtext) > 3 Then
            cmd.CommandText += " And (a.paynote_id = @paynote_id )"
            cmd.Parameters.AddWithValue("@paynote_id", searchtext)
        End If

        If chb_FilterByDate.Checked Then
            ' Because both strings are in yyyy-MM-dd form, comparing them as text gives the same
            ' result as comparing the dates. A start after the end resets both pickers and stops
            ' the search.
            If fd_dtvalue > sd_dtvalue Then
                Me.DateTimePicker1.Value = Today
                Me.DateTimePicker2.Value = Today
                MDIParent1.MDIMessage_lbl.Text = "..."
                MsgBox("La fecha final debe ser posterior a la inicial.")
                Exit Sub
            End If
        Else
            ' "0" marks the date filter as off, so the check below skips both date clauses.
            fd_dtvalue = "0"
            sd_dtvalue = "0"
        End If

        If supplier_id <> 0 Then
            cmd.CommandText += " AND (a.supplier_id = " & supplier_id & ")"
        End If

        If fd_dtvalue <> "0" And sd_dtvalue <> "0" Then
            ' On a single day, LIKE on date_created matches any time within that day. Otherwise
            ' DATE() with BETWEEN takes both end days inclusively.
            If fd_dtvalue = sd_dtvalue Then
                cmd.CommandText += " AND (a.date_created like '%" & fd_dtvalue & "%')"
            Else
                cmd.CommandText += " AND (DATE(a.date_created) between '" & fd_dtvalue & "' AND '" & sd_dtvalue & "')"
            End If
        End If

        cmd.CommandText += " ORDER BY a.date_created"

        ds_orderlist = _GetDataSet(cmd, "ds_orderlist")

        ResultCount = ds_orderlist.Tables(0).Rows.Count

        If ResultCount > 0 Then
            GroupBox2.Text = "Resultado: " & ResultCount & " registros"
            ' With AutoGenerateColumns off, only the columns set up below are shown, each bound to
            ' a field through DataPropertyName.
            DataGridView1.AutoGenerateColumns = False

            ' Eight unbound columns are created at indexes 0 to 7. Inserting the checkbox at index
            ' 0 shifts them to 1 to 8, which is why the setup below uses indexes 1 through 8.
            DataGridView1.ColumnCount = 8

            Dim chk As New DataGridViewCheckBoxColumn
            chk.HeaderText = ""
            chk.Width = 25
            chk.Name = "chk"
            DataGridView1.Columns.Insert(0, chk)

            DataGridView1.Columns(1).Name = "paynote_id"
            DataGridView1.Columns(1).HeaderText = "#NP_iD"
            DataGridView1.Columns(1).DataPropertyName = "paynote_id"
            DataGridView1.Columns(1).Width = 60
            DataGridView1.Columns(1).ReadOnly = True

            DataGridView1.Columns(2).Name = "extended_cost_tax_exc"
            DataGridView1.Columns(2).HeaderText = "Total(s/IVA)"
            DataGridView1.Columns(2).DataPropertyName = "extended_cost_tax_exc"
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(2).Resizable = DataGridViewTriState.True

            DataGridView1.Columns(3).Name = "supplier_name"
            DataGridView1.Columns(3).HeaderText = "Proveedor"
            DataGridView1.Columns(3).DataPropertyName = "supplier_name"
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(3).Resizable = DataGridViewTriState.True

            DataGridView1.Columns(4).Name = "date_created"
            DataGridView1.Columns(4).HeaderText = "Fecha"
            DataGridView1.Columns(4).DataPropertyName = "date_created"
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            DataGridView1.Columns(4).Resizable = DataGridViewTriState.True

            DataGridView1.Columns(5).Name = "comments"
            DataGridView1.Columns(5).HeaderText = "Comentarios"
            DataGridView1.Columns(5).DataPropertyName = "comments"
            DataGridView1.Columns(5).Width = 50
            DataGridView1.Columns(5).ReadOnly = True

            DataGridView1.Columns(6).Name = "invoice_nbr"
            DataGridView1.Columns(6).HeaderText = "NoFactura"
            DataGridView1.Columns(6).DataPropertyName = "invoice_nbr"
            DataGridView1.Columns(6).Width = 50
            DataGridView1.Columns(6).ReadOnly = True

            DataGridView1.Columns(7).Name = "status_name"
            DataGridView1.Columns(7).HeaderText = "Estatus"
            DataGridView1.Columns(7).DataPropertyName = "status_name"
            DataGridView1.Columns(7).Width = 50
            DataGridView1.Columns(7).ReadOnly = True

            DataGridView1.Columns(8).Name = "user_fullname"
            DataGridView1.Columns(8).HeaderText = "Usuario"
            DataGridView1.Columns(8).DataPropertyName = "user_fullname"
            DataGridView1.Columns(8).Width = 50
            DataGridView1.Columns(8).ReadOnly = True

            ' The data is bound only after the columns exist, so the rows fill the prepared
            ' columns by their DataPropertyName.
            DataGridView1.DataSource = ds_orderlist.Tables(0)

            MDIParent1.MDIMessage_lbl.Text = "..."
        Else
            GroupBox2.Text = "Resultado: 0"
            MDIParent1.MDIMessage_lbl.Text = "..."
            MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Index 1 is the paynote_id column after the checkbox was inserted. RowIndex >= 0 excludes
        ' double-clicks on the header row.
        If e.ColumnIndex = 1 AndAlso e.RowIndex >= 0 Then
            Dim paynote_id As Integer = DataGridView1.CurrentRow.Cells("paynote_id").Value
            ' The id is passed by writing it into the text box of the form's default instance
            ' before that form is shown as an MDI child.
            AccountingPayNotesForm.PayNoteIdTxt.Text = paynote_id
            AccountingPayNotesForm.Show()
            AccountingPayNotesForm.MdiParent = MDIParent1

        End If
    End Sub

End Class
