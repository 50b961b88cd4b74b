' Loads stock quantities from an Excel sheet into a grid, matches each row against the product and
' supplier tables, and then applies them as one bulk stock adjustment. On load, the form fills the
' warehouse type, location and reason lists and builds ten grid columns by name. Button3 fills the
' grid, and Button1 reads those named cells back, so the import must run before the update.
' LoadFlagLbl stops the warehouse type handler from querying while the form is still being built.
Imports MySqlConnector
Imports MerchantBLLWPF.Modelos
Imports Telerik.WinControls
Public Class ProductStockUpdateCSV2
    Private Sub ProductStockUpdateCSV2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim result As Integer
        Dim dr As MySqlCommand
        Dim ds As DataSet
        ' Int(100000 * Rnd() + 1) gives a batch number from 1 to 100000; for example, Rnd 0.5
        ' gives 50001. The number is not checked against existing batches.
        Randomize()
        result = Int((100000 * Rnd()) + 1)
        BatchNameTxt.Text = result

        'Get WAREHOUSE TYPE
        dr = New MySqlCommand
        dr.CommandText = "SELECT warehouse_type_id, warehouse_type_name FROM warehouse_type ORDER BY 1"
        ds = _GetDataSet(dr, "ds_warehousetype_list")
        ' Setting DataSource raises SelectedValueChanged, but LoadFlagLbl is not yet 1 at this
        ' point, so the handler skips its query.
        With WarehouseTypeIdCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "warehouse_type_name"
            .ValueMember = "warehouse_type_id"
            .SelectedIndex = 0
        End With

        'Get locations list
        dr.CommandText = "SELECT warehouse_id, reference FROM warehouse WHERE warehouse_type_id = 1 ORDER BY 2"
        ds = _GetDataSet(dr, "ds_location_list")
        With LocationNameCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
        End With

        'Get Reason list
        dr = New MySqlCommand
        ' The UNION adds a placeholder row with id 0, and ORDER BY 1 puts it ahead of any positive
        ' ids, so SelectedIndex 0 selects it and Button1 can reject an unchosen reason by testing
        ' for 0.
        dr.CommandText = "SELECT 0 as 'reason_id', '--Elija una opcion--' as 'reason_description' UNION SELECT reason_id, reason_description FROM move_reason ORDER BY 1"
        ds = _GetDataSet(dr, "ds_reason_list")
        With ReasonCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "reason_description"
            .ValueMember = "reason_id"
            .SelectedIndex = 0
        End With

        ' Button3 fills the columns by position in the order of newrow, and Button1 reads them by
        ' Name, so indices and names must stay matched.
        With DataGridView1
            .AutoGenerateColumns = False
            .ColumnCount = 10

            .Columns(0).Name = "product_id"
            .Columns(0).HeaderText = "SKU"
            .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(0).Width = 60
            .Columns(0).ReadOnly = True

            .Columns(1).Name = "seller_sku"
            .Columns(1).HeaderText = "SellerSKU"
            .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(1).Width = 60
            .Columns(1).ReadOnly = True

            .Columns(2).Name = "product_name"
            .Columns(2).HeaderText = "Item"
            .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(2).Width = 60
            .Columns(2).ReadOnly = True

            .Columns(3).Name = "quantity"
            .Columns(3).HeaderText = "NewStock"
            .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(3).Width = 60

            .Columns(4).Name = "qty_onhand"
            .Columns(4).HeaderText = "InvTotal"
            .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(4).Visible = False
            .Columns(4).ReadOnly = True

            .Columns(5).Name = "supplier_name"
            .Columns(5).HeaderText = "Proveedor"
            .Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(5).Width = 60
            .Columns(5).ReadOnly = True

            .Columns(6).Name = "location_name"
            .Columns(6).HeaderText = "Destino"
            .Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(6).Width = 60
            .Columns(6).ReadOnly = True

            .Columns(7).Name = "supplier_id"
            .Columns(7).HeaderText = "supplier_id"
            .Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(7).Width = 60
            .Columns(7).ReadOnly = True
            .Columns(7).Visible = False

            .Columns(8).Name = "response"
            .Columns(8).HeaderText = "Resultado"
            .Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(8).Width = 60
            .Columns(8).ReadOnly = True

            ' This column holds the value returned by the location lookup in Button3, and Button1
            ' reads it as the target location id for the update.
            .Columns(9).Name = "destination_id"
            .Columns(9).HeaderText = "destination_id"
            .Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            .Columns(9).Width = 60
            .Columns(9).ReadOnly = True
        End With
        ' Set last so that only user changes of warehouse type reload the locations.
        LoadFlagLbl.Text = 1
    End Sub
    Private Sub WarehouseTypeIdCB_SelectedValueChanged(sender As Object, e As EventArgs) Handles WarehouseTypeIdCB.SelectedValueChanged
        ' The Text is compared with 1 through VB's implicit conversion, and it only becomes 1 once
        ' the load handler has finished.
        If LoadFlagLbl.Text = 1 Then
            Dim result As Integer
            Dim dr As MySqlCommand
            Dim ds As DataSet
            result = CType(WarehouseTypeIdCB.SelectedValue, Object).ToString
            'Get locations list
            dr = New MySqlCommand
            ' Rebuilds the location list for the selected type, which replaces the DataSource and
            ' so the selected location that Button3 will use.
            dr.CommandText = "SELECT warehouse_id, reference FROM warehouse WHERE warehouse_type_id = " & result & " ORDER BY 2"
            ds = _GetDataSet(dr, "ds_location_list")
            With LocationNameCB
                .DataSource = ds.Tables(0)
                .DisplayMember = "reference"
                .ValueMember = "warehouse_id"
            End With
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim location_id As Integer : Dim file_name As String : Dim goodrows As Integer
        Try
            DataGridView1.Rows.Clear()

            ' With no location selected, SelectedValue is Nothing, so ToString throws, and the
            ' outer Catch shows the message before any file is opened.
            location_id = CType(LocationNameCB.SelectedValue, Object).ToString
            file_name = ""
            With OpenFileDialog1
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                .Filter = "Archivos de Excel (*.xls, *.xlsx)|*.xls;*.xlsx"
                .FileName = String.Empty
                .RestoreDirectory = True
            End With
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim newrow() As String
                Dim bs As clsImportaExcel
                Dim dt As DataTable
                Dim intstring As String
                Dim hoja As Byte
                file_name = OpenFileDialog1.FileName
                CSVFileNameTxt.Text = file_name
                MDIParent1.MDIMessage_lbl.Text = "Cargando informacion..."
                bs = New clsImportaExcel
                ' When the sheet value from VerificaExcel is above 1, the user is asked for a
                ' sheet number, which replaces it. Input that cannot convert to Byte throws into
                ' the outer Catch.
                hoja = bs.VerificaExcel(file_name)
                If hoja > 1 Then
                    intstring = InputBox("El archivo contiene mas de una hoja. Especifique la hoja a importar", "Hoja a importar", 1)
                    hoja = intstring
                End If
                Dim dr As MySqlCommand
                dt = bs.ExcelADatatable(file_name, hoja)
                'Get location id
                goodrows = 0
                ' The sheet is read by column position: column 0 is the product code, column 2 the
                ' new quantity and column 3 the location name.
                For Each row As DataRow In dt.Rows
                    dr = New MySqlCommand
                    Dim dr2 As MySqlCommand
                    Dim ds As DataSet
                    Dim product_id As Integer : Dim product_name As String : Dim seller_sku As String
                    Dim quantity As Integer : Dim qty_onhand As Integer : Dim supplier_name As String
                    Dim supplier_id As Integer : Dim location_name As String
                    Dim location_count As Integer
                    dr.CommandText = "SELECT
                        a.product_id,
                        a.product_name,
                        a.supplier_id,
                        a.seller_sku,
                        b.supplier_name
                        FROM
                        product AS a
                        INNER JOIN supplier AS b ON a.supplier_id = b.supplier_id "
                    ' The radio button decides whether the code in column 0 is matched as the
                    ' internal product_id or as the seller SKU. Either way it is passed as a
                    ' parameter.
                    If ByProductIDRB.IsChecked() Then
                        dr.CommandText = dr.CommandText & " where a.product_id = @code"
                    Else
                        dr.CommandText = dr.CommandText & " where a.seller_sku = @code"
                    End If
                    dr.Parameters.AddWithValue("@code", row(0).ToString.Trim)
                    ds = _GetDataSet(dr, "ds_productInfo")
                    ' Only the first matching product is used if the code matches more than one.
                    If ds.Tables(0).Rows.Count > 0 Then
                        'Si el producto existe
                        Try
                            product_id = CType(ds.Tables(0).Rows(0)("product_id"), Object)
                            product_name = CType(ds.Tables(0).Rows(0)("product_name"), Object)
                            seller_sku = CType(ds.Tables(0).Rows(0)("seller_sku"), Object)
                            ' A non-numeric quantity or a DBNull in any field throws here and
                            ' sends the row to the Catch, which marks it ERROR.
                            quantity = CType(row(2), Object)
                            qty_onhand = 0
                            location_count = 0
                            supplier_name = CType(ds.Tables(0).Rows(0)("supplier_name"), Object)
                            supplier_id = CType(ds.Tables(0).Rows(0)("supplier_id"), Object)
                            location_name = Trim(CType(row(3), Object))
                            'Get the location_name
                            dr2 = New MySqlCommand
                            ' Looks up the sheet's location name within the warehouse chosen in
                            ' LocationNameCB. The value from _execScalar becomes location_count,
                            ' which later fills the destination_id cell.
                            dr2.CommandText = "SELECT * FROM location WHERE location_name = @location_name AND warehouse_id = " & location_id
                            dr2.Parameters.AddWithValue("@location_name", location_name)
                            location_count = _execScalar(dr2)
                            If IsDBNull(location_count) Or IsNothing(location_count) Then
                                location_count = 0
                            End If
                        Catch ex As Exception
                            'Capturo error
                            product_id = 0
                            product_name = "ERROR"
                            seller_sku = ds.Tables(0).Rows(0)("seller_sku").ToString
                            supplier_name = "NA"
                            location_count = 0
                            location_name = "NA"
                        End Try
                    Else
                        'Si el producto no existe
                        product_id = 0
                        product_name = "NOT FOUND"
                        seller_sku = "NA"
                        supplier_name = "NA"
                        location_count = 0
                        location_name = "NA"
                    End If
                    ' goodrows counts only the rows whose product was found and read without
                    ' error; it is shown in the GroupBox caption.
                    If product_id <> 0 Then goodrows = goodrows + 1
                    ' newrow is a String array, so the numbers become text here, and Button1
                    ' converts them back. The empty entry starts the response column blank.
                    newrow = {product_id, seller_sku, product_name, quantity, qty_onhand, supplier_name, location_name, supplier_id, "", location_count}
                    DataGridView1.Rows.Add(newrow)
                Next
                MDIParent1.MDIMessage_lbl.Text = "..."
                GroupBox1.Text = "Items OK: " & goodrows
            End If
        Catch ex As Exception
            RadMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An id of 0 means the placeholder reason from the load query is still selected.
        Dim _reason_id As Integer = CType(ReasonCB.SelectedValue, Object).ToString
        Dim _batch As String = BatchNameTxt.Text
        Dim _file As String = CSVFileNameTxt.Text
        Dim _comments As String = CommentsTXT.Text
        Dim messres As Integer
        Dim product_id As Integer
        Dim location_id As Integer
        Dim quantity As Integer

        If _reason_id = 0 Then
            MsgBox("Seleccione la razon de este ajuste", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' Requires at least five characters of comment, because the comment is added to the reason
        ' text on every stock movement.
        If Len(_comments) < 5 Then
            MsgBox("Escriba la razon del ajuste", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If

        messres = RadMessageBox.Show("¿Esta a punto de hacer un cambio masivo de Stock, desea continuar?", "Aviso", MessageBoxButtons.YesNo, RadMessageIcon.Question)

        If messres = vbNo Then
            Exit Sub
        End If

        If messres = DialogResult.Yes Then
            Dim dr As New MySqlCommand
            'Check if the user can change stock
            If ds_userinfo.Tables(0).Rows(0)("warehouse_changestock") = 1 Then
                'Proceso
                MDIParent1.MDIMessage_lbl.Text = "Ejecutando query..."
                ' Rows are processed one at a time, each in its own Try, so one failed row marks
                ' its own response cell and the loop goes on with the rest.
                For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    Try
                        product_id = CType(DataGridView1.Rows(i).Cells("product_id").Value, Object)
                        location_id = CType(DataGridView1.Rows(i).Cells("destination_id").Value, Object)
                        ' Rows with a 0 product (not found or error) or a 0 destination are
                        ' skipped and marked IGNORED.
                        If product_id <> 0 And location_id <> 0 Then
                            quantity = CType(DataGridView1.Rows(i).Cells("quantity").Value, Object)
                            ' Passes the same location_id as both of its location arguments, with
                            ' the literal 4 and six "0.00" strings, plus the reason text joined to
                            ' the user's comment.
                            _ProductStockUpdate(product_id, quantity, 4, _batch, ReasonCB.Text & " - " & _comments, location_id, location_id, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
                            'Log it
                            dr.Parameters.Clear()
                            dr.CommandText = "INSERT INTO `stock_update_csv` (`batch_name`, `file_name`, `location_id`, `product_id`, `quantity`, `user_id`, `date_creation`) " & _
                            " VALUES (@batch_name, @file_name, @location_id, @product_id, @quantity, @user_id, NOW());"
                            dr.Parameters.AddWithValue("@batch_name", _batch)
                            dr.Parameters.AddWithValue("@file_name", _file)
                            dr.Parameters.AddWithValue("@location_id", location_id)
                            dr.Parameters.AddWithValue("@product_id", product_id)
                            dr.Parameters.AddWithValue("@quantity", quantity)
                            dr.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
                            ' The log row is written only after _ProductStockUpdate returns
                            ' without throwing, so every logged row had its update call complete.
                            _InsertUpdateData(dr)
                            DataGridView1.Rows(i).Cells("response").Value = "UPDATED"
                        Else
                            DataGridView1.Rows(i).Cells("response").Value = "IGNORED"
                        End If
                    Catch ex As Exception
                        DataGridView1.Rows(i).Cells("response").Value = "ERROR: " & ex.Message
                    End Try

                Next
                MDIParent1.MDIMessage_lbl.Text = "..."
                ' This message appears once the loop ends, even if some rows show ERROR in the
                ' response column.
                MsgBox("Se aplicaron correctamente los cambios")
            Else
                MsgBox("No tiene privilegios para modificar el inventario")
            End If
        End If
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Dispose closes the form and frees its controls and the grid data.
        Me.Dispose()
    End Sub
    Private Sub ProductStockUpdateCSV2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Also runs when the window is closed with the title bar button, so both ways of closing
        ' release the form in the same way.
        Me.Dispose()
    End Sub
End Class
