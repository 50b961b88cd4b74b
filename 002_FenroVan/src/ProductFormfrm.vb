' Loads, creates and edits one product record in a MySQL catalog, along with its stock locations
' and kit components. On load the form binds the supplier and product-type combo boxes. When
' TXTProductID holds a nonzero id, it fills the fields from the product-info view and the
' stock-by-location grid. Flags in the first row of ModelUser.ds_userinfo enable the save and
' stock-adjust buttons. Saving validates the fields, then either inserts the product, sends it to
' an external web service and writes its first pricing row, or sends and updates an existing one.
' EsNuevo picks the path. Kit components live in DataGridView3: they are loaded by _loadKitItems,
' added through the TxtSearchSellerSku autocomplete, and saved by Button5.
Imports MerchantBLLWPF.Modelos
Imports MySqlConnector
Imports Telerik.WinControls
Public Class ProductFormfrm

    ''' <summary>
    ''' True sends the save handler down the create path. _LoadProductInfo sets it back to False
    ''' once a row is loaded. Load uses it to disable the pricing dialog and unlock the cost field.
    ''' </summary>
    Public Property EsNuevo As Boolean

    ''' <summary>
    ''' Binding the combos here raises KitSupplierCB.SelectedValueChanged before the form is ready.
    ''' LblLoadComplete is therefore set only at the end, and that handler checks it.
    ''' </summary>
    Private Sub ProductFormfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim _P_Command As New MySqlCommand
        _P_Command.CommandText = "SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"

        ' The same supplier query runs twice into separately named datasets, so each combo gets
        ' its own DataTable. Binding both combos to one table would tie their selections together
        ' through the form's shared binding context.
        Dim _DataSet As DataSet = ModelMain._GetDataSet(_P_Command, "ds_supplier_list")
        Dim _DataSet_kit As DataSet = ModelMain._GetDataSet(_P_Command, "ds_kitsupplier_list")
        With CBSupplierID
            .DataSource = _DataSet.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
        End With
        With KitSupplierCB
            .DataSource = _DataSet_kit.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
        End With

        Dim _A_Command As New MySqlCommand
        _A_Command.CommandText = "SELECT product_type_id, product_type_name FROM product_type ORDER BY 2"

        Dim _ProdType_DataSet As DataSet = ModelMain._GetDataSet(_A_Command, "ds_product_type_list")
        With CBProductTypeID
            .DataSource = _ProdType_DataSet.Tables(0)
            .DisplayMember = "product_type_name"
            .ValueMember = "product_type_id"
        End With


        ' The Text is compared as a number through late-bound conversion. A value of 0 marks a new
        ' or blank product, and the lookups are skipped.
        If TXTProductID.Text <> 0 Then
            _LoadProductInfo(TXTProductID.Text)
            _loadStockInfo()
        End If
        ' A value of 1 in the product_edit flag enables saving. The save handler checks the same
        ' flag again before writing.
        If _
            ModelUser.ds_userinfo.Tables(0).Rows(0).Item("product_edit") = 1 _
            Then
            BtnUpdProductInfo.Enabled = True
        Else
            BtnUpdProductInfo.Enabled = False
        End If
        ' Only users whose warehouse_manualadjust flag is 1 can open the stock adjustment dialog.
        If _
            ModelUser.ds_userinfo.Tables(0).Rows(0).Item("warehouse_manualadjust") = 1 _
            Then
            BtnOnHandUpd.Enabled = True
        Else
            BtnOnHandUpd.Enabled = False
        End If
        ' This is the readiness flag read by KitSupplierCB_SelectedValueChanged. From here on, a
        ' supplier change rebuilds the kit search suggestions.
        LblLoadComplete.Text = 1
        ' A new product has no id yet, so the pricing dialog stays disabled. The cost field
        ' becomes editable because the save handler requires a positive cost.
        If Me.EsNuevo Then
            cmdAgregarPrecio.Enabled = False
            TXTCostTaxInc.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Reads one row of mu_v_productinfo and copies it into the form fields. Most nullable columns
    ''' are shown as "0", so the save handler's numeric checks accept them. With no matching row, it
    ''' shows a message and returns, and every field keeps its previous content.
    ''' </summary>
    Sub _LoadProductInfo(ByVal product_id As String)
        Dim _SearchCommand As New MySqlCommand
        ' The id is passed as a parameter. The second row, if any, is ignored, because only
        ' Rows(0) is read.
        _SearchCommand.CommandText = "SELECT * FROM mu_v_productinfo WHERE product_id = @product_id"
        _SearchCommand.Parameters.AddWithValue("@product_id", product_id)
        Dim _dt As DataTable = ModelMain._GetDataTable(_SearchCommand)
        Dim resultCount As Integer = _dt.Rows.Count
        If resultCount <= 0 Then
            MsgBox("No se encontraron resultados", MsgBoxStyle.Critical, "Error")
            Exit Sub
        Else
            Dim _dr As DataRow = _dt.Rows(0)
            TXTProductID.Text = product_id
            TXTProductName.Text = _dr.Item("product_name")
            CBSupplierID.SelectedValue = _dr.Item("supplier_id")
            CBProductTypeID.SelectedValue = _dr.Item("product_type_id")
            CategoryTxt.Text = _dr.Item("category_id")
            TXTSellerSku.Text = _dr.Item("seller_sku")
            If IsDBNull(_dr.Item("codebar")) = True Then
                TXTBarCode.Text = "0"
            Else
                TXTBarCode.Text = _dr.Item("codebar")
            End If

            If IsDBNull(_dr.Item("upc")) Then
                TXTUpc.Text = "0"
            Else
                TXTUpc.Text = _dr.Item("upc")
            End If

            ' The cost shown is product_real_cost when present. Otherwise it falls back to
            ' cost_tax_inc, so the field reflects the real cost whenever one exists.
            If IsDBNull(_dr.Item("product_real_cost")) Then

                TXTCostTaxInc.Text = _dr.Item("cost_tax_inc")
            Else
                TXTCostTaxInc.Text = _dr.Item("product_real_cost")
            End If

            ' A missing default price shows 0. Saving is then refused until a positive price is
            ' entered.
            If IsDBNull(_dr.Item("default_price")) Then

                TXTPrice.Text = 0
            Else
                TXTPrice.Text = _dr.Item("default_price")
            End If

            ' Only a stored value of exactly 1 checks the box. Any other value leaves it
            ' unchecked.
            If _dr.Item("avoid_packing_count") = 1 Then
                AvoidPackingCountChk.Checked = True
            Else
                AvoidPackingCountChk.Checked = False
            End If


            ' A NULL active column is treated as inactive instead of going through the numeric
            ' comparison below.
            If _dr.IsNull("active") Then
                CHKBActive.Checked = False
            Else
                If _dr.Item("active") = 1 Then
                    CHKBActive.Checked = True
                Else
                    CHKBActive.Checked = False
                End If

            End If
            ' When is_kit is nonzero, the component grid is reloaded from product_kit. Otherwise
            ' it is cleared, so components from a previously loaded product don't remain on
            ' screen.
            If _dr.Item("is_kit") <> 0 Then
                KitCHKB.Checked = True
                _loadKitItems(product_id)
            Else
                KitCHKB.Checked = False
                DataGridView3.Rows.Clear()
            End If


            ' Incoming quantity is not read from the row; it is always reset to 0 here.
            QtyIncomingTXT.Text = 0


            ' Each dimension and packing field follows the same rule: a NULL becomes "0", and any
            ' other value is shown as stored.
            If IsDBNull(_dr.Item("qty_available")) Then

                QtyAvailableTXT.Text = 0
            Else
                QtyAvailableTXT.Text = _dr.Item("qty_available")
            End If
            If IsDBNull(_dr.Item("v_weight")) Then

                VWeightTXT.Text = "0"
            Else
                VWeightTXT.Text = _dr.Item("v_weight")
            End If
            If IsDBNull(_dr.Item("weight")) Then

                WeightTXT.Text = "0"
            Else
                WeightTXT.Text = _dr.Item("weight")
            End If
            If IsDBNull(_dr.Item("height")) Then

                HeightTXT.Text = "0"
            Else
                HeightTXT.Text = _dr.Item("height")
            End If
            If IsDBNull(_dr.Item("length")) Then

                LenghtTXT.Text = "0"
            Else
                LenghtTXT.Text = _dr.Item("length")
            End If
            If IsDBNull(_dr.Item("width")) Then

                WidthTXT.Text = "0"
            Else
                WidthTXT.Text = _dr.Item("width")
            End If
            If IsDBNull(_dr.Item("package_quantity")) Then

                PackageQuantityTxt.Text = 0
            Else
                PackageQuantityTxt.Text = _dr.Item("package_quantity")
            End If

            If IsDBNull(_dr.Item("box_quantity")) Then

                BoxQuantityTxt.Text = "0"
            Else
                BoxQuantityTxt.Text = _dr.Item("box_quantity")
            End If

            If IsDBNull(_dr.Item("box_weight")) Then

                BoxWeightTxt.Text = "0"
            Else
                BoxWeightTxt.Text = _dr.Item("box_weight")
            End If

            If IsDBNull(_dr.Item("box_height")) Then

                BoxHeightTxt.Text = "0"
            Else
                BoxHeightTxt.Text = _dr.Item("box_height")
            End If

            If IsDBNull(_dr.Item("box_length")) Then

                BoxLengthTxt.Text = "0"
            Else
                BoxLengthTxt.Text = _dr.Item("box_length")
            End If


            If IsDBNull(_dr.Item("box_width")) Then

                BoxWidthTxt.Text = "0"
            Else
                BoxWidthTxt.Text = _dr.Item("box_width")
            End If

            If IsDBNull(_dr.Item("package_quantity")) Then

                PackageQuantityTxt.Text = 0
            Else
                PackageQuantityTxt.Text = _dr.Item("package_quantity")
            End If

            ' The creation date uses ToString, so it appears in the current culture's date format.
            TXTCreatedBy.Text = _dr.Item("created_by")
            TXTDateCreated.Text = _dr.Item("date_add").ToString
            ' The record now exists in the database, so the next save takes the update path.
            Me.EsNuevo = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds DataGridView1 with the product's stock per location. It is called after a product
    ''' loads, after a new product is created, and whenever ChkView1 is toggled.
    ''' </summary>
    Sub _loadStockInfo()

        Dim _command As New MySqlCommand
        ' Clearing the columns and unbinding first lets repeated calls rebuild the same five
        ' columns instead of adding more.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        ' The text is converted to Integer before it is concatenated into the SQL. A non-numeric
        ' id fails here, before any query runs.
        Dim _value As Integer = TXTProductID.Text

        _command.CommandText = "SELECT * FROM mu_v_product_to_location WHERE product_id = " & _value & ""
        ' When ChkView1 is checked, only locations with a nonzero quantity are listed.
        If ChkView1.Checked Then
            _command.CommandText = _command.CommandText & " AND (quantity<>0)"
        End If
        _command.CommandText = _command.CommandText & " ORDER BY warehouse_name,location_name"
        Dim _DataSet As DataSet = ModelMain._GetDataSet(_command, "ds_product_to_location")

        Dim resultCount As Integer = _DataSet.Tables(0).Rows.Count

        If resultCount < 0 Then
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
            Exit Sub
        Else

            ' The grid is bound even when no rows come back, leaving only the headers visible.
            With DataGridView1

                ' With AutoGenerateColumns off, only the five columns declared below appear. Each
                ' takes its data from the view column named in DataPropertyName.
                .AutoGenerateColumns = False

                .ColumnCount = 5

                .Columns(0).Name = "reference"
                .Columns(0).HeaderText = "Referencia"
                .Columns(0).DataPropertyName = "reference"
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(0).ReadOnly = True

                .Columns(1).Name = "location_name"
                .Columns(1).HeaderText = "Ubicacion"
                .Columns(1).DataPropertyName = "location_name"
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(1).ReadOnly = True

                .Columns(2).Name = "quantity"
                .Columns(2).HeaderText = "Cantidad"
                .Columns(2).DataPropertyName = "quantity"

                .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(2).ReadOnly = True

                .Columns(3).Name = "date_creation"
                .Columns(3).HeaderText = "FechaCreacion"
                .Columns(3).DataPropertyName = "date_creation"
                .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(3).ReadOnly = True

                .Columns(4).Name = "date_updated"
                .Columns(4).HeaderText = "FechaActualizacion"
                .Columns(4).DataPropertyName = "date_updated"
                .Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(4).ReadOnly = True
                .DataSource = _DataSet.Tables(0)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Lists the product's marketplace publications in DataGridView2 and shows their count in the
    ''' GroupBox5 caption. When there are no rows, the grid stays cleared and the caption keeps its
    ''' previous text.
    ''' </summary>
    Sub _loadPublicationInfo()
        DataGridView2.Columns.Clear()
        DataGridView2.DataSource = Nothing
        Dim _command As New MySqlCommand
        Dim _value As Integer = TXTProductID.Text
        ' The query is parameterized with the id converted to Integer. A non-numeric TXTProductID
        ' throws before the query runs.
        _command.CommandText = "SELECT * FROM mu_v_product_to_publicationinfo WHERE product_id = @product_id"
        _command.Parameters.AddWithValue("@product_id", _value)
        Dim _DataSet As DataSet = ModelMain._GetDataSet(_command, "ds_product_to_publication_info")

        Dim resultCount As Integer = _DataSet.Tables(0).Rows.Count

        If resultCount > 0 Then
            GroupBox5.Text = "Publicaciones: " & resultCount
            With DataGridView2

                .AutoGenerateColumns = False

                .ColumnCount = 5

                .Columns(0).Name = "channel_name"
                .Columns(0).HeaderText = "Canal"
                .Columns(0).DataPropertyName = "channel_name"
                .Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(0).ReadOnly = True

                ' Unlike the other columns, the two reference columns are not set read-only.
                .Columns(1).Name = "reference1"
                .Columns(1).HeaderText = "Referencia 1"
                .Columns(1).DataPropertyName = "reference1"
                .Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells


                .Columns(2).Name = "reference2"
                .Columns(2).HeaderText = "Referencia 2"
                .Columns(2).DataPropertyName = "reference2"

                .Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells


                .Columns(3).Name = "date_created"
                .Columns(3).HeaderText = "FechaCreacion"
                .Columns(3).DataPropertyName = "date_created"
                .Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
                .Columns(3).ReadOnly = True

                ' The hidden id column carries the publication key. DataGridView2_UserDeletingRow
                ' reads it to delete that exact row.
                .Columns(4).Name = "id"
                .Columns(4).HeaderText = "id"
                .Columns(4).DataPropertyName = "id"
                .Columns(4).ReadOnly = True
                .Columns(4).Visible = False


                .DataSource = _DataSet.Tables(0)
            End With

        End If
    End Sub

    ''' <summary>
    ''' Reloads the form from whatever id the user typed. An id of 0 is rejected with a prompt, and
    ''' focus returns to the field.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If TXTProductID.Text <> 0 Then
            _LoadProductInfo(TXTProductID.Text)
            ' A loaded product has an id, so its pricing dialog can open.
            cmdAgregarPrecio.Enabled = Not Me.EsNuevo
        Else
            MsgBox("Escriba la referencia interna", MsgBoxStyle.Critical, "Error")
            TXTProductID.Select()
        End If
    End Sub

    ''' <summary>
    ''' Disposing closes the form without going through the save handler.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the default instance of the stock dialog. It passes the product id through a label and
    ''' a reference to this form, then opens the dialog modally.
    ''' </summary>
    Private Sub BtnOnHandUpd_Click(sender As Object, e As EventArgs) Handles BtnOnHandUpd.Click
        ProductStockUpdatefrm.ProductIDLBL.Text = TXTProductID.Text
        ProductStockUpdatefrm.ProductForm = Me

        ProductStockUpdatefrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the publication dialog modally, in the same way as the stock dialog: the product id
    ''' goes in a label, along with a reference to this form.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ProductPublicationFormfrm.ProductIDLBL.Text = TXTProductID.Text
        ProductPublicationFormfrm.ProductForm = Me
        ProductPublicationFormfrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Confirms before a publication row is removed. If the user answers No, the event is cancelled
    ''' and the row stays. If Yes, the database row is deleted first, and the grid then removes its
    ''' own row because the event is not cancelled.
    ''' </summary>
    Private Sub DataGridView2_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridView2.UserDeletingRow
        ' The DialogResult is held in an Integer and compared against the enum values. Only Yes
        ' and No are possible because of the YesNo buttons.
        Dim result As Integer = RadMessageBox.Show("¿Desea eliminar esta fila?", "Aviso", MessageBoxButtons.YesNo)
        If result = DialogResult.No Then
            e.Cancel = True
            Exit Sub
        ElseIf result = DialogResult.Yes Then
            Dim publication_id As Integer
            Dim product_id As Integer
            Dim reference_1 As String
            Dim _Command As New MySqlCommand
            product_id = TXTProductID.Text

            publication_id = e.Row.Cells("id").Value
            reference_1 = e.Row.Cells("reference1").Value
            ' The delete matches both the product id and the publication id, so a row from another
            ' product cannot be removed through this grid.
            _Command.CommandText = "DELETE FROM product_to_publication WHERE product_id = @product_id AND id = @id"
            _Command.Parameters.AddWithValue("@product_id", product_id)
            _Command.Parameters.AddWithValue("@id", publication_id)

            ModelMain._InsertUpdateData(_Command)
        End If
    End Sub

    ''' <summary>
    ''' Save handler for the product. Each validation failure throws an Exception, and the outer
    ''' Catch shows its message, so nothing is written until every check passes. EsNuevo decides
    ''' between creating the product (seller SKU uniqueness check, _addProduct, then a pricing row)
    ''' and updating it through _ProductFullUpdate. Both paths first send the product to the
    ''' external service.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles BtnUpdProductInfo.Click
        Try
            Dim dr As DataRow
            Dim product_name As String
            Dim product_type_id As String
            Dim product_cost As Decimal
            Dim seller_sku As String
            Dim codebar As String
            Dim upc As String
            Dim product_codebar As String
            Dim product_upc As String
            Dim cost_tax_inc As Decimal
            Dim v_weight As Decimal
            Dim weight As Decimal
            Dim height As Decimal
            Dim length As Decimal
            Dim width As Decimal
            Dim active As Integer
            Dim supplier_id As Integer
            Dim user_id As Integer
            Dim product_id As Integer
            Dim is_kit As Integer
            Dim package_quantity As Integer
            Dim box_quantity As Integer
            Dim box_weight As Decimal
            Dim box_height As Decimal
            Dim box_length As Decimal
            Dim box_width As Decimal
            Dim avoid_packing_count As Integer


            dr = ModelUser.ds_userinfo.Tables(0).Rows(0)
            ' Permission is checked again here, even though Load already disables the button for
            ' users without it.
            If dr("product_edit") = 1 Then

                product_name = TXTProductName.Text
                product_type_id = CBProductTypeID.SelectedValue.ToString()
                Dim priceString As String = TXTPrice.Text
                Dim priceValue As Decimal = 0
                ' The price must parse as Decimal and be greater than zero. For example, "abc",
                ' "0" and "-5" are all rejected. priceValue is written only in the new product's
                ' first pricing row.
                If Decimal.TryParse(priceString, priceValue) = False Then
                    Throw New System.Exception("El valor del precio de venta no es valido.")
                Else
                    If priceValue <= 0 Then
                        Throw New System.Exception("El valor del precio de venta no es valido.")
                    End If
                End If
                seller_sku = TXTSellerSku.Text
                codebar = TXTSellerSku.Text
                upc = TXTSellerSku.Text
                product_codebar = TXTBarCode.Text
                product_upc = TXTUpc.Text
                Dim costString As String = TXTCostTaxInc.Text
                Dim costValue As Decimal = 0
                ' The cost follows the same rule as the price: it must parse and be positive. For
                ' example, "0.00" is rejected.
                If Decimal.TryParse(costString, costValue) = False Then
                    Throw New System.Exception("El valor del costo con IVA no es valido.")
                Else
                    If costValue <= 0 Then
                        Throw New System.Exception("El valor del costo con IVA no es valido.")
                    End If
                End If
                cost_tax_inc = costValue
                ' For dimensions and packing values, any text that IsNumeric rejects is stored as
                ' 0 instead of failing. For example, "" becomes 0 and "12.5" becomes 12.5. The
                ' conversion follows the current culture.
                If Not IsNumeric(VWeightTXT.Text) Or IsNothing(VWeightTXT.Text) Then
                    v_weight = 0
                Else
                    v_weight = VWeightTXT.Text
                End If
                If Not IsNumeric(WeightTXT.Text) Or IsNothing(WeightTXT.Text) Then
                    weight = 0
                Else
                    weight = WeightTXT.Text
                End If
                If Not IsNumeric(HeightTXT.Text) Or IsNothing(HeightTXT.Text) Then
                    height = 0
                Else
                    height = HeightTXT.Text
                End If
                If Not IsNumeric(LenghtTXT.Text) Or IsNothing(LenghtTXT.Text) Then
                    length = 0
                Else
                    length = LenghtTXT.Text
                End If
                If Not IsNumeric(WidthTXT.Text) Or IsNothing(WidthTXT.Text) Then
                    width = 0
                Else
                    width = WidthTXT.Text
                End If
                If Not IsNumeric(PackageQuantityTxt.Text) Or IsNothing(PackageQuantityTxt.Text) Then
                    package_quantity = 0
                Else
                    package_quantity = PackageQuantityTxt.Text
                End If


                If Not IsNumeric(BoxWeightTxt.Text) Or IsNothing(BoxWeightTxt.Text) Then
                    box_weight = 0
                Else
                    box_weight = BoxWeightTxt.Text
                End If
                If Not IsNumeric(BoxHeightTxt.Text) Or IsNothing(BoxHeightTxt.Text) Then
                    box_height = 0
                Else
                    box_height = BoxHeightTxt.Text
                End If

                If Not IsNumeric(BoxLengthTxt.Text) Or IsNothing(BoxLengthTxt.Text) Then
                    box_length = 0
                Else
                    box_length = BoxLengthTxt.Text
                End If
                If Not IsNumeric(BoxWidthTxt.Text) Or IsNothing(BoxWidthTxt.Text) Then
                    box_width = 0
                Else
                    box_width = BoxWidthTxt.Text
                End If
                If Not IsNumeric(BoxQuantityTxt.Text) Or IsNothing(BoxQuantityTxt.Text) Then
                    box_quantity = 0
                Else
                    box_quantity = BoxQuantityTxt.Text
                End If

                ' The check boxes become the 1 or 0 integers that the database columns hold.
                If CHKBActive.Checked Then
                    active = 1
                Else
                    active = 0
                End If

                If KitCHKB.Checked Then
                    is_kit = 1
                Else
                    is_kit = 0
                End If

                If AvoidPackingCountChk.Checked Then
                    avoid_packing_count = 1
                Else
                    avoid_packing_count = 0

                End If

                ' Values from the combo box and the MDI parent's user label are converted
                ' implicitly to Integer. The user id comes from MDIParent1.UserID_lbl, not from
                ' ModelUser.
                supplier_id = CBSupplierID.SelectedValue.ToString
                user_id = MDIParent1.UserID_lbl.Text
                product_id = TXTProductID.Text
                ' A name is rejected when it has fewer than 5 characters. A 4-character name
                ' fails, and a 5-character name passes.
                If Len(product_name) < 5 Then
                    TXTProductName.Focus()
                    Throw New System.Exception("Este campo es obligarorio y debe ser mayor a 5 caracteres.")
                End If

                If Len(seller_sku) < 2 Then
                    TXTSellerSku.Focus()
                    Throw New System.Exception("Este campo es obligarorio y debe ser mayor a 3 caracteres.")
                End If
                ' The trimmed category needs at least 8 characters, and the untrimmed text must
                ' then parse as Integer. For example, "12345678" passes, "1234567" fails the
                ' length check, and "ABCDEFGH" fails the parse.
                If Me.CategoryTxt.Text.Trim.Length < 8 Then

                    CategoryTxt.Focus()
                    Throw New System.Exception("El campo Categoria es obligarorio y debe ser de 8 digitos.")
                End If

                Dim catTempString As String = CategoryTxt.Text
                Dim categoriaValue As Integer = 0
                If Integer.TryParse(catTempString, categoriaValue) = False Then
                    Throw New System.Exception("El valor de la Categoria no es valido.")
                End If


                ' The same service client is used on both paths. strRes holds either the service
                ' reply or the status text parsed from an error.
                Dim objService As New SERVERParametrosPortTypeClient
                Dim strRes As String
                'Crear producto nuevo
                If Me.EsNuevo Then
                    ' The seller SKU uniqueness check runs only for new products. On update, the
                    ' SKU is not checked against other products.
                    Dim conXX As New clsConexion()
                    Dim TableqISM As DataTable = conXX.TraeDataTable("SELECT * FROM product WHERE seller_sku=@seller_sku", New MySqlParameter() {New MySqlParameter("@seller_sku", seller_sku)}, CommandType.Text)
                    If TableqISM.Rows.Count > 0 Then
                        TXTSellerSku.Focus()
                        Throw New System.Exception("El Seller SKU ya existe.")
                    End If

                    ' New products get the literal "1" in the active position and "0" in the
                    ' is_kit position. They are always created active and not as kits, whatever
                    ' the check boxes show. A result of 0 means the insert failed; any other value
                    ' is the new product id.
                    Dim result As Integer = _addProduct(product_name _
                                    , product_type_id, seller_sku _
                                    , codebar, upc, product_codebar, product_upc, "1", categoriaValue _
                                    , supplier_id, cost_tax_inc _
                                    , product_cost, "0", v_weight _
                                    , weight, height, length _
                                    , width, user_id _
                                    , "0", "0", "0", "0", package_quantity, avoid_packing_count _
                                                           , box_weight _
                                                           , box_height _
                                                           , box_length _
                                                           , box_width _
                                                             , box_quantity _
                                                           )
                    If result = 0 Then
                        RadMessageBox.Show("Ocurrio un error al crear producto.", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                        Exit Sub
                    Else
                        'Sincronizar nuevo producto con logistica
                        Try
                            ' The new product id and seller SKU go to the service together with
                            ' fixed literals. Any exception type is caught here.
                            strRes = objService.PRODUCTOS(result, product_name, categoriaValue, "Pieza", seller_sku, "H87", "PEGASO_ACCOUNT_ID", "", seller_sku)
                        Catch ex As Exception
                            ' The status is the text after the "<Estatus " tag and its closing
                            ' ">". For example, a message ending in "<Estatus x='1'>EXITO" yields
                            ' "EXITO", which counts as success and shows nothing. When the tag is
                            ' absent, IndexOf returns -1 and parsing starts at character 8. An
                            ' exception thrown inside this Catch goes to the outer handler,
                            ' skipping the pricing row.
                            strRes = ex.Message.Substring(ex.Message.IndexOf("<Estatus ") + 9)
                            strRes = strRes.Substring(strRes.IndexOf(">") + 1)
                            If Not strRes.StartsWith("EXITO", StringComparison.CurrentCultureIgnoreCase) Then
                                RadMessageBox.Show("Hubo error al enviar el producto a Pegaso. " & strRes, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                            End If
                        End Try

                        ' The first pricing row records the validated sale price as its cost. The
                        ' user id comes from the user-info row rather than from the MDI label.
                        conXX.EjecutaConsulta("INSERT INTO product_pricing (product_id,cost,date_created,user_id) values (@product_id, @cost, NOW(), @user_id)", New MySqlParameter() {New MySqlParameter("@product_id", result), New MySqlParameter("@cost", priceValue), New MySqlParameter("@user_id", dr("user_id"))}, CommandType.Text)
                        RadMessageBox.Show("Producto creado correctamente. SKU: " & result, "Producto creado", MessageBoxButtons.OK, RadMessageIcon.Info)
                        ' The form reloads the new product before closing. This sets EsNuevo to
                        ' False and refreshes the stock grid.
                        _LoadProductInfo(result)
                        _loadStockInfo()
                        Me.Close()
                    End If
                Else
                    'Actualizar datos de producto
                    'Sincronizar datos de producto actualizado
                    Try
                        ' The update is sent to the service before the database update. A failure
                        ' here only shows a message; the database update below still runs.
                        strRes = objService.PRODUCTOS(product_id, product_name, categoriaValue, "Pieza", seller_sku, "H87", "PEGASO_ACCOUNT_ID", "", seller_sku)
                    Catch ex As Web.Services.Protocols.SoapException
                        strRes = ex.Message.Substring(ex.Message.IndexOf("<Estatus ") + 9)
                        strRes = strRes.Substring(strRes.IndexOf(">") + 1)
                        If Not strRes.StartsWith("EXITO", StringComparison.CurrentCultureIgnoreCase) Then
                            RadMessageBox.Show("Hubo error al enviar el producto a Pegaso. " & strRes, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                        End If
                    Catch ex As Net.WebException
                        strRes = ex.Message.Substring(ex.Message.IndexOf("<Estatus ") + 9)
                        strRes = strRes.Substring(strRes.IndexOf(">") + 1)
                        If Not strRes.StartsWith("EXITO", StringComparison.CurrentCultureIgnoreCase) Then
                            RadMessageBox.Show("Hubo error al enviar el producto a Pegaso. " & strRes, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                        End If
                    Catch ex As Exception
                        strRes = ex.Message.Substring(ex.Message.IndexOf("<Estatus ") + 9)
                        strRes = strRes.Substring(strRes.IndexOf(">") + 1)
                        If Not strRes.StartsWith("EXITO", StringComparison.CurrentCultureIgnoreCase) Then
                            RadMessageBox.Show("Hubo error al enviar el producto a Pegaso. " & strRes, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
                        End If
                    End Try

                    ' Unlike the create path, this call passes the active and is_kit values taken
                    ' from the check boxes.
                    _ProductFullUpdate(product_name, product_type_id, seller_sku _
                                   , codebar, upc, product_codebar, product_upc, active, categoriaValue _
                                  , supplier_id, cost_tax_inc, product_cost _
                                  , "0", v_weight, weight _
                                  , height, length, width, user_id, product_id _
                                  , "0", "0", "0", is_kit, package_quantity, avoid_packing_count _
                                                           , box_weight _
                                                           , box_height _
                                                           , box_length _
                                                           , box_width _
                                                           , box_quantity _
                                 )
                    RadMessageBox.Show("El producto se actualizo correctamente.", "Producto actualizado", MessageBoxButtons.OK, RadMessageIcon.Info)
                    Me.Close()
                End If
            Else
                Throw New System.Exception("No tiene permisos para editar productos.")
            End If

        Catch ex As Exception
            RadMessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Disposing on FormClosed releases the form after a normal close as well, such as the Me.Close
    ''' calls in the save handler.
    ''' </summary>
    Private Sub ProductFormfrm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Builds autocomplete suggestions for the kit search box from the active products of one
    ''' supplier. Each entry has the form "SKU *id -&gt; name", for example "AB-12 *345 -&gt;
    ''' Cable". TxtSearchSellerSku_KeyDown reads the id back from between the "*" and " -" markers,
    ''' so the format must stay in step with that handler.
    ''' </summary>
    Private Sub LoadProductListSuggestBySellerSku(supplier_id As String)
        Dim _SearchCommand As New MySqlCommand

        _SearchCommand.CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.cost_tax_inc, a.supplier_id, a.supplier_name 
                            FROM v_getProductListFull_2 AS a WHERE a.active = 1 AND a.supplier_id = @supplier_id"
        _SearchCommand.Parameters.AddWithValue("@supplier_id", supplier_id)

        Dim _DataSet As DataSet = ModelMain._GetDataSet(_SearchCommand, "ds_product_list")
        Dim _stringCollection As New AutoCompleteStringCollection
        For w As Integer = 0 To _DataSet.Tables(0).Rows.Count - 1
            _stringCollection.Add(_DataSet.Tables(0).Rows(w)("seller_sku").ToString + " *" + _DataSet.Tables(0).Rows(w)("product_id").ToString + " -> " + _DataSet.Tables(0).Rows(w)("product_name").ToString)
        Next w
        ' The custom source replaces any earlier suggestion list, so only the current supplier's
        ' products are offered.
        TxtSearchSellerSku.AutoCompleteSource = AutoCompleteSource.CustomSource
        TxtSearchSellerSku.AutoCompleteCustomSource = _stringCollection

        TxtSearchSellerSku.AutoCompleteMode = AutoCompleteMode.Suggest

    End Sub

    ''' <summary>
    ''' The value is compared numerically with the readiness flag set at the end of Load. Selection
    ''' changes raised while the combo is being bound are ignored.
    ''' </summary>
    Private Sub KitSupplierCB_SelectedValueChanged(sender As Object, e As EventArgs) Handles KitSupplierCB.SelectedValueChanged
        If LblLoadComplete.Text = 1 Then
            LoadProductListSuggestBySellerSku(KitSupplierCB.SelectedValue.ToString)
        End If

    End Sub

    ''' <summary>
    ''' Pressing Enter adds the chosen product to the kit grid as a new component row. The row is
    ''' not saved until Button5 is clicked.
    ''' </summary>
    Private Sub TxtSearchSellerSku_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchSellerSku.KeyDown


        If e.KeyCode = Keys.Enter Then

            Dim _command As New MySqlCommand

            Dim product_id As String
            ' The id is taken from between "*" and " -" in the suggestion format built by
            ' LoadProductListSuggestBySellerSku. For "AB-12 *345 -> Cable", that text is "345".
            product_id = ModelMain._ScrapBetween(TxtSearchSellerSku.Text, "*", " -")

            _command.CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
            _command.Parameters.AddWithValue("@product_id", product_id)


            Dim _ds As DataSet = ModelMain._GetDataSet(_command, "ds_product_info")

            Dim resultCount As Integer = _ds.Tables(0).Rows.Count

            If resultCount > 0 Then


                Dim cost_tax_inc As Decimal
                If IsDBNull(_ds.Tables(0).Rows(0).Item("cost_tax_inc")) Then
                    cost_tax_inc = 0
                Else
                    cost_tax_inc = _ds.Tables(0).Rows(0).Item("cost_tax_inc")
                End If
                ' The column order is product id, seller SKU, name, quantity, kit_id and cost.
                ' Quantity starts at "1", and kit_id "0" marks the row for insertion in Button5.
                ' Duplicates are not checked here; the check happens on save through _existKit.
                Dim row As String() = {CStr(_ds.Tables(0).Rows(0).Item("product_id")), CStr(_ds.Tables(0).Rows(0).Item("seller_sku")), CStr(_ds.Tables(0).Rows(0).Item("product_name")), "1", "0", CStr(cost_tax_inc)}
                DataGridView3.Rows.Add(row)

                ' Clearing and refocusing the box lets several components be added one after
                ' another.
                TxtSearchSellerSku.Text = ""
                TxtSearchSellerSku.Focus()

            Else
                ' When nothing matches, only the GroupBox3 caption changes. Rows already in the
                ' grid stay.
                GroupBox3.Text = "0 Items"
                MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves every component row in DataGridView3, then writes is_kit from the row count: 1 when
    ''' any row exists and 0 when the grid is empty. The grid is then reloaded from product_kit.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim _command As New MySqlCommand

        Dim product_id As Integer
        Dim kit_product_id As Integer
        Dim kit_quantity As Integer
        Dim kit_id As Integer
        Dim kit_seller_sku As String
        product_id = TXTProductID.Text

        For o = 0 To DataGridView3.Rows.Count - 1
            ' Cells are read by column name. The names must match the columns defined in the
            ' designer for DataGridView3.
            kit_product_id = DataGridView3.Rows(o).Cells("kit_product_id").Value
            kit_quantity = DataGridView3.Rows(o).Cells("kit_quantity").Value
            kit_id = DataGridView3.Rows(o).Cells("kit_id").Value
            kit_seller_sku = DataGridView3.Rows(o).Cells("kit_seller_sku").Value

            ' A kit_id of 0 means insert and any other value means update. The first duplicate
            ' stops the loop, so earlier rows stay saved and is_kit is not written. After a save
            ' the grid is reloaded, so inserted rows carry their stored kit_id.
            If DataGridView3.Rows(o).Cells("kit_id").Value = 0 Then
                If _existKit(product_id, kit_product_id) = False Then
                    _addKitProduct(product_id, kit_product_id, kit_quantity)
                Else
                    MsgBox("Este item ya se encuentra en la lista: " & kit_seller_sku & "", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

            Else
                _updKitProduct(kit_id, product_id, kit_product_id, kit_quantity)
            End If

        Next
        If DataGridView3.Rows.Count > 0 Then
            ' product_id is an Integer here, so only digits are concatenated into the statement.
            _command.CommandText = "UPDATE product SET is_kit = 1 WHERE product_id = " & product_id
        Else
            _command.CommandText = "UPDATE product SET is_kit = 0 WHERE product_id = " & product_id
        End If

        ModelMain._InsertUpdateData(_command)
        ' Reloading replaces each inserted row's kit_id of 0 with its stored key. This keeps a
        ' second save from inserting the same component again.
        _loadKitItems(product_id)
        MsgBox("Se guardo correctamente la información")

    End Sub

    ''' <summary>
    ''' On Yes, the component is removed from product_kit immediately, matched by the main product
    ''' id and the component's product id. is_kit keeps its current value until Button5 saves again.
    ''' A kit_product_id of 0 skips the database call.
    ''' </summary>
    Private Sub DataGridView3_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridView3.UserDeletingRow
        Dim result As Integer = RadMessageBox.Show("¿Desea eliminar esta linea?", "Aviso", MessageBoxButtons.YesNo, RadMessageIcon.Question)
        If result = DialogResult.No Then
            e.Cancel = True
        ElseIf result = DialogResult.Yes Then
            Dim product_id As Integer
            Dim kit_product_id As Integer
            product_id = TXTProductID.Text

            kit_product_id = e.Row.Cells("kit_product_id").Value

            If kit_product_id <> 0 Then
                _delKitProduct(product_id, kit_product_id)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Called for products marked as kits and after saving components. DataGridView3 is cleared
    ''' and refilled, and kit_id is kept so later saves update rather than insert.
    ''' </summary>
    Sub _loadKitItems(ByVal main_product_id)
        ' Clearing first keeps rows from another product, or unsaved rows, from mixing with the
        ' stored components.
        DataGridView3.Rows.Clear()
        Dim _SearchCommand As New MySqlCommand
        ' The inner join drops any component whose product is missing from v_getProductListFull_2,
        ' so such a component is not shown even though its product_kit row exists.
        _SearchCommand.CommandText = "SELECT a.kit_id, a.product_id, a.kit_product_id, a.quantity, a.date_created, a.user_id, b.seller_sku, b.product_name, b.cost_tax_inc " &
            " FROM product_kit AS a " &
            " INNER JOIN v_getProductListFull_2 AS b ON a.kit_product_id = b.product_id " &
            " WHERE a.product_id = @product_id"
        _SearchCommand.Parameters.AddWithValue("@product_id", main_product_id)

        Dim _DataSet As DataSet = ModelMain._GetDataSet(_SearchCommand, "ds_kit_items")

        Dim resultCount As Integer = _DataSet.Tables(0).Rows.Count

        If resultCount > 0 Then


            Dim cost_tax_inc As Decimal

            For q = 0 To _DataSet.Tables(0).Rows.Count - 1


                If IsDBNull(_DataSet.Tables(0).Rows(q).Item("cost_tax_inc")) Then
                    cost_tax_inc = 0
                Else
                    cost_tax_inc = _DataSet.Tables(0).Rows(q).Item("cost_tax_inc")
                End If

                ' The row layout matches the one built in TxtSearchSellerSku_KeyDown. Here the
                ' quantity is the stored value and kit_id is the stored key, so Button5 updates
                ' these rows instead of inserting them.
                Dim row As String() = {CStr(_DataSet.Tables(0).Rows(q).Item("kit_product_id")), CStr(_DataSet.Tables(0).Rows(q).Item("seller_sku")), CStr(_DataSet.Tables(0).Rows(q).Item("product_name")), CStr(_DataSet.Tables(0).Rows(q).Item("quantity")), CStr(_DataSet.Tables(0).Rows(q).Item("kit_id")), CStr(cost_tax_inc)}
                DataGridView3.Rows.Add(row)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Opens the default instance of the pricing dialog modally, passing the product id through a
    ''' label along with a reference to this form. Load and Button4 enable this button only when a
    ''' product has been loaded.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles cmdAgregarPrecio.Click
        ProductPricing.ProductIDLbl.Text = TXTProductID.Text
        ProductPricing.ProductForm = Me
        ProductPricing.ShowDialog()
    End Sub

    ''' <summary>
    ''' Re-runs the stock query whenever the nonzero-quantity filter changes, but only once a
    ''' product id is present.
    ''' </summary>
    Private Sub ChkView1_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkView1.CheckStateChanged
        If TXTProductID.Text <> 0 Then
            _loadStockInfo()
        End If
    End Sub

    ''' <summary>
    ''' Opens the product's listings on the marketplaces, which are matched by its seller SKU.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' A new instance is created each time, unlike the default-instance dialogs above. Several
        ' of these windows can be open at once.
        Dim ListForm As New ProductListPublications
        ListForm.LBLProductId.Text = TXTProductID.Text
        ListForm.LBLSellerSku.Text = TXTSellerSku.Text
        ListForm.TXTSellerSku.Text = TXTSellerSku.Text
        ListForm.TXTProductName.Text = TXTProductName.Text
        ' Sharing the MDI parent opens the list as a sibling child window, and Show keeps it
        ' non-modal so this form stays usable.
        ListForm.MdiParent = Me.MdiParent
        ListForm.Show()
    End Sub
End Class
