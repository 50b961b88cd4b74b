''' <summary>
''' Supplier list (Catalogos > Empresas > Proveedores): Todos/Activos/Inactivos over v_supplierinfo,
''' and "Crear Nuevo" opens SupplierForm, which reloads this list after saving.
''' </summary>
Public Class SupplierListfrm
    Private Sub SupplierListfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RadioButton3.IsChecked = True
    End Sub

    Public Sub LoadDataGridViewSupplierList(filter As String)
        ' Columns and binding are cleared first, so every reload rebuilds the grid from nothing;
        ' when the search returns no rows the grid stays empty and only the count and message
        ' change.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        Dim ds_supplierlist As DataSet = _getSupplierList(filter)
        Dim numero As Integer = ds_supplierlist.Tables(0).Rows.Count
        If numero <= 0 Then
            GroupBox2.Text = "Resultado: 0"
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        Else
            GroupBox2.Text = "Resultado: " & numero & " registros"
            ' With automatic columns off, only the eight columns defined below are shown, each
            ' bound through DataPropertyName, whatever other fields the query returns.
            DataGridView1.AutoGenerateColumns = False
            Dim columnas = {"supplier_id", "ID", "supplier_name", "Nombre", "fiscalname", "Razon Social", "supplier_type_name", "Tipo",
                            "contact_name", "Contacto", "contact_phone", "Telefono", "contact_email", "Correo", "active", "Activo"}
            ' columnas holds pairs of field name and header: 16 entries give 8 columns, and column
            ' i takes entries 2i and 2i+1, e.g. i = 3 takes supplier_type_name with header "Tipo".
            DataGridView1.ColumnCount = columnas.Length / 2
            For i = 0 To DataGridView1.ColumnCount - 1
                DataGridView1.Columns(i).Name = columnas(2 * i)
                DataGridView1.Columns(i).HeaderText = columnas(2 * i + 1)
                DataGridView1.Columns(i).DataPropertyName = columnas(2 * i)
            Next
            DataGridView1.DataSource = ds_supplierlist.Tables(0)
            DataGridView1.AutoResizeColumns()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SupplierForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each radio handler loads only when its own button becomes checked, because the button being
    ''' unchecked also raises CheckStateChanged; without the test the list would load twice per
    ''' click.
    ''' </summary>
    Private Sub RadioButton3_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckStateChanged
        If RadioButton3.IsChecked Then
            LoadDataGridViewSupplierList("Todos")
        End If
    End Sub

    Private Sub RadioButton2_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckStateChanged
        If RadioButton2.IsChecked Then
            LoadDataGridViewSupplierList("Inactivos")
        End If
    End Sub

    Private Sub RadioButton1_CheckStateChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckStateChanged
        If RadioButton1.IsChecked Then
            LoadDataGridViewSupplierList("Activos")
        End If
    End Sub
End Class
