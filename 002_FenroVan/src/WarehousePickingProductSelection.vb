' Lets a user pick a product for warehouse picking: first choose an active supplier, then type
' into one of two autocomplete boxes filled with that supplier's active products. Changing the
' supplier rebuilds both suggestion lists, one led by product name and one by seller SKU, and each
' entry carries the product id after an asterisk. Pressing Enter in either box takes the id from
' the typed text and looks the product up. It then hands the product's id and name to
' WarehousePickingForm and disposes this form.
Imports MySqlConnector

Public Class WarehousePickingProductSelection

    Private Sub WarehousePickingProductSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim comm_populatingList As New MySqlCommand
        ' The union adds a placeholder row with id 0. ORDER BY 2 sorts all rows by the name
        ' column, so index 0 below is whichever row sorts first.
        comm_populatingList.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        Dim ds_supplier As DataSet = _GetDataSet(comm_populatingList, "ds_supplier_list")
        With CBSupplier_id
            .DataSource = ds_supplier.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With
        ' Binding the DataSource and setting SelectedIndex raise SelectedValueChanged. Setting
        ' this flag only after binding keeps those early events from running product queries.
        LblLoadComplete.Text = 1

    End Sub

    Private Sub CBSupplier_id_SelectedValueChanged(sender As Object, e As EventArgs) Handles CBSupplier_id.SelectedValueChanged
        ' The label text is compared with the number 1 through implicit conversion, so this stays
        ' false until Load has finished.
        If LblLoadComplete.Text = 1 Then
            LoadProductListSuggestByProductName(CBSupplier_id.SelectedValue.ToString())
            LoadProductListSuggestBySellerSku(CBSupplier_id.SelectedValue.ToString())
        End If

    End Sub

    Private Sub LoadProductListSuggestByProductName(supplier_id As String)

        Dim comm_populatingList As New MySqlCommand
        comm_populatingList.CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.supplier_id, a.supplier_name FROM v_getProductListFull_2 AS a WHERE a.active = 1 AND a.supplier_id = @supplier_id"
        comm_populatingList.Parameters.AddWithValue("@supplier_id", supplier_id)
        Dim ds_product_list As DataSet = _GetDataSet(comm_populatingList, "ds_product_list")
        ' A new collection replaces the previous supplier's suggestions rather than adding to
        ' them.
        Dim collection As AutoCompleteStringCollection = New AutoCompleteStringCollection()

        Dim i As Integer
        For i = 0 To ds_product_list.Tables(0).Rows.Count - 1
            ' Entries read "name *id -> sku", e.g. "Bolt *42 -> BX-9". The asterisk and the " -"
            ' around the id are the markers the Enter handlers use to recover it.
            collection.Add(ds_product_list.Tables(0).Rows(i)("product_name").ToString & " *" & ds_product_list.Tables(0).Rows(i)("product_id").ToString & " -> " & ds_product_list.Tables(0).Rows(i)("seller_sku").ToString)
        Next

        With TxtSearchProductName
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = collection
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With

    End Sub

    Private Sub LoadProductListSuggestBySellerSku(supplier_id As String)

        Dim comm_populatingList As New MySqlCommand
        comm_populatingList.CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.supplier_id, a.supplier_name FROM v_getProductListFull_2 AS a WHERE a.active = 1 AND a.supplier_id = @supplier_id"
        comm_populatingList.Parameters.AddWithValue("@supplier_id", supplier_id)
        Dim ds_product_list As DataSet = _GetDataSet(comm_populatingList, "ds_product_list")
        Dim collection As AutoCompleteStringCollection = New AutoCompleteStringCollection()

        Dim i As Integer
        For i = 0 To ds_product_list.Tables(0).Rows.Count - 1
            ' Same format with SKU and name swapped, e.g. "BX-9 *42 -> Bolt", so the id still sits
            ' between "*" and " -".
            collection.Add(ds_product_list.Tables(0).Rows(i)("seller_sku").ToString & " *" & ds_product_list.Tables(0).Rows(i)("product_id").ToString & " -> " & ds_product_list.Tables(0).Rows(i)("product_name").ToString)
        Next

        With TxtSearchSellerSku
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = collection
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With

    End Sub

    Private Sub TxtSearchSellerSku_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchSellerSku.KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim _comm As New MySqlCommand
            Dim _ds As DataSet
            ' With "BX-9 *42 -> Bolt" in the box, the "*" and " -" markers bracket "42", which
            ' becomes the lookup id.
            Dim _product_id As String = _ScrapBetween(TxtSearchSellerSku.Text, "*", " -")

            _comm.CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
            _comm.Parameters.AddWithValue("@product_id", _product_id)
            _ds = _GetDataSet(_comm, "ds_product_info")

            ' Parsed as (Count > 0) = False, so this branch runs only when no row matches, and the
            ' form stays open for another try.
            If _ds.Tables(0).Rows.Count > 0 = False Then
                MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")
                Exit Sub
            End If

            ' Fills the picking form's fields before notifying it of the selection. Dispose then
            ' closes this selector.
            WarehousePickingForm.ScannedProductIdLbl.Text = _ds.Tables(0).Rows(0).Item("product_id")
            WarehousePickingForm.ProductNameTxt.Text = _ds.Tables(0).Rows(0).Item("product_name")
            WarehousePickingForm._productSelected(_ds.Tables(0).Rows(0).Item("product_id"))
            Me.Dispose()

        End If

    End Sub

    Private Sub TxtSearchProductName_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchProductName.KeyDown

        If e.KeyCode = Keys.Enter Then

            Dim _comm As New MySqlCommand
            Dim _ds As DataSet
            ' Same lookup as the SKU box; the name-first format puts the id between the same
            ' markers.
            Dim _product_id As String = _ScrapBetween(TxtSearchProductName.Text, "*", " -")

            _comm.CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
            _comm.Parameters.AddWithValue("@product_id", _product_id)
            _ds = _GetDataSet(_comm, "ds_product_info")

            If _ds.Tables(0).Rows.Count > 0 = False Then
                MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")
                Exit Sub
            End If

            WarehousePickingForm.ScannedProductIdLbl.Text = _ds.Tables(0).Rows(0).Item("product_id")
            WarehousePickingForm.ProductNameTxt.Text = _ds.Tables(0).Rows(0).Item("product_name")
            WarehousePickingForm._productSelected(_ds.Tables(0).Rows(0).Item("product_id"))
            Me.Dispose()

        End If

    End Sub

End Class
