' Lets the user pick an active supplier, then choose one of that supplier's active products by
' name or by seller SKU from autocomplete suggestions, and passes the chosen product to the
' WarehouseBinTransfer form. Load binds the supplier combo first and sets LblLoadComplete to 1
' only afterwards, so the SelectedValueChanged handler rebuilds both suggestion lists only once
' binding is done. Each suggestion puts the product id between "*" and " -". The Enter handlers
' hand those markers to _ScrapBetween to get the id, look the product up, fill the transfer form
' and dispose this form.
Imports MySqlConnector
Imports MerchantBLLWPF

Imports Telerik.WinControls

Public Class WarehouseBinTransferProductSelection
    Private Sub WarehouseBinTransferProductSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim ds As DataSet
        Dim cmd_supplier_list As New MySqlCommand
        With cmd_supplier_list
            ' ORDER BY 2 sorts the whole union by the name column, so the sort places the id 0
            ' placeholder row among the supplier names rather than fixing it first.
            .CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION " &
                "SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        End With
        ds = _GetDataSet(cmd_supplier_list, "ds_supplier_list")

        With CBSupplier_id
            .DataSource = ds.Tables(0)
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            ' Binding and selecting here can raise SelectedValueChanged, but the flag is not yet
            ' 1, so no product query runs during load.
            .SelectedIndex = 0
        End With

        LblLoadComplete.Text = 1
    End Sub
    Private Sub CBSupplier_id_SelectedValueChanged(sender As Object, e As EventArgs) Handles CBSupplier_id.SelectedValueChanged
        ' Choosing the placeholder still runs both queries, with supplier_id "0".
        If LblLoadComplete.Text = 1 Then
            LoadProductListSuggestByProductName(CBSupplier_id.SelectedValue.ToString)
            LoadProductListSuggestBySellerSku(CBSupplier_id.SelectedValue.ToString)
        End If
    End Sub
    Private Sub LoadProductListSuggestByProductName(supplier_id As String)
        Dim ds As DataSet
        Dim cmd_product_list As New MySqlCommand
        With cmd_product_list
            .CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.supplier_id, a.supplier_name FROM v_getProductListFull_2 AS a " &
                "WHERE a.active = 1 AND a.supplier_id = @supplier_id"
            .Parameters.AddWithValue("@supplier_id", supplier_id)
        End With

        ds = _GetDataSet(cmd_product_list, "ds_product_list")
        Dim _AutoComplete As New AutoCompleteStringCollection()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' With product_name "Taza", product_id 15 and seller_sku "TZ-01", the suggestion is
            ' "Taza *15 -> TZ-01", and the id sits between "*" and the " -" that opens " ->".
            _AutoComplete.Add(ds.Tables(0).Rows(i)("product_name").ToString & " *" & ds.Tables(0).Rows(i)("product_id").ToString & " -> " & ds.Tables(0).Rows(i)("seller_sku").ToString)
        Next

        With TxtSearchProductName
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            ' Each supplier change replaces the whole suggestion source, so products from an
            ' earlier supplier no longer appear.
            .AutoCompleteCustomSource = _AutoComplete
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
    End Sub
    Private Sub LoadProductListSuggestBySellerSku(supplier_id As String)
        Dim ds As DataSet
        Dim cmd_product_list As New MySqlCommand
        With cmd_product_list
            .CommandText = "SELECT a.product_id, a.product_name, a.seller_sku, a.supplier_id, a.supplier_name FROM v_getProductListFull_2 AS a " &
                "WHERE a.active = 1 AND a.supplier_id = @supplier_id"
            .Parameters.AddWithValue("@supplier_id", supplier_id)
        End With

        ds = _GetDataSet(cmd_product_list, "ds_product_list")
        Dim _AutoComplete As New AutoCompleteStringCollection()
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Same query as the name list, but the SKU comes first so typed SKUs match, e.g.
            ' "TZ-01 *15 -> Taza".
            _AutoComplete.Add(ds.Tables(0).Rows(i)("seller_sku").ToString & " *" & ds.Tables(0).Rows(i)("product_id").ToString & " -> " & ds.Tables(0).Rows(i)("product_name").ToString)
        Next

        With TxtSearchSellerSku
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .AutoCompleteCustomSource = _AutoComplete
            .AutoCompleteMode = AutoCompleteMode.Suggest
        End With
    End Sub

    Private Sub TxtSearchSellerSku_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchSellerSku.KeyDown
        ' Key code 13 is Enter; other keys are left to normal typing and autocomplete.
        If e.KeyCode = 13 Then
            Dim ds As DataSet
            Dim cmd_product_info As New MySqlCommand
            Dim _product_id As String

            ' The id comes from the "*" and " -" markers, so the text needs the suggestion's form
            ' for the lookup to find the product.
            _product_id = _ScrapBetween(TxtSearchSellerSku.Text, "*", " -")

            With cmd_product_info
                .CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
                .Parameters.AddWithValue("@product_id", _product_id)
            End With
            ds = _GetDataSet(cmd_product_info, "ds_product_info")

            Dim number_records As Integer

            number_records = ds.Tables(0).Rows.Count

            ' With no match the message shows and the form stays open for another try.
            If number_records <= 0 Then
                MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
                Exit Sub
            End If

            ' Only the first row is read; the transfer form's quantity box is unlocked and focused
            ' so entry continues there.
            WarehouseBinTransfer.ProductIdLbl.Text = ds.Tables(0).Rows(0)("product_id")
            WarehouseBinTransfer.ProductNameTxt.Text = ds.Tables(0).Rows(0)("product_name")
            WarehouseBinTransfer.QuantityTxt.ReadOnly = False
            WarehouseBinTransfer.QuantityTxt.Focus()

            ' Disposal runs only after a successful handoff, closing this selector.
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the SKU handler, reading the id from the name-first suggestion instead.
    ''' </summary>
    Private Sub TxtSearchProductName_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtSearchProductName.KeyDown
        If e.KeyCode = 13 Then
            Dim ds As DataSet
            Dim cmd_product_info As New MySqlCommand
            Dim _product_id As String

            _product_id = _ScrapBetween(TxtSearchProductName.Text, "*", " -")

            With cmd_product_info
                .CommandText = "SELECT * FROM v_getProductListFull_2 WHERE product_id = @product_id"
                .Parameters.AddWithValue("@product_id", _product_id)
            End With
            ds = _GetDataSet(cmd_product_info, "ds_product_info")

            Dim number_records As Integer

            number_records = ds.Tables(0).Rows.Count

            If number_records <= 0 Then
                MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
                Exit Sub
            End If

            WarehouseBinTransfer.ProductIdLbl.Text = ds.Tables(0).Rows(0)("product_id")
            WarehouseBinTransfer.ProductNameTxt.Text = ds.Tables(0).Rows(0)("product_name")
            WarehouseBinTransfer.QuantityTxt.ReadOnly = False
            WarehouseBinTransfer.QuantityTxt.Focus()

            Me.Dispose()
        End If
    End Sub
End Class
