Imports MySqlConnector

''' <summary>
''' Bin transfer: the product comes from WarehouseBinTransferProductSelection; a quantity moves
''' from one of the locations holding it to another location of the same warehouse.
''' </summary>
Public Class WarehouseBinTransfer

    Private Sub BtnSelectProduct_Click(sender As Object, e As EventArgs) Handles BtnSelectProduct.Click
        WarehouseBinTransferProductSelection.ShowDialog()
    End Sub

    ''' <summary>The selection writes the product id here; its locations are loaded then.</summary>
    Private Sub ProductIdLbl_TextChanged(sender As Object, e As EventArgs) Handles ProductIdLbl.TextChanged
        Dim cmd As New MySqlCommand
        ' Only locations that still hold the product (quantity > 0) are listed, and each entry
        ' shows its quantity, e.g. reference "A1", location "Rack 3" and 12 units give "A1 / Rack
        ' 3 (12)".
        cmd.CommandText = "SELECT location_id, CONCAT(reference, ' / ', location_name, ' (', quantity, ')') AS location_text FROM mu_v_product_to_location " &
            "WHERE product_id = @product_id AND quantity > 0 ORDER BY reference, location_name"
        cmd.Parameters.AddWithValue("@product_id", ProductIdLbl.Text)
        Dim ds As DataSet = _GetDataSet(cmd, "ds_source_location")
        With SourceLocationCB
            ' Binding a new table changes SelectedValue, which raises
            ' SourceLocationCB_SelectedValueChanged, so the target list is refilled for the first
            ' source every time the product changes.
            .DataSource = ds.Tables(0)
            .DisplayMember = "location_text"
            .ValueMember = "location_id"
        End With
    End Sub

    Private Sub SourceLocationCB_SelectedValueChanged(sender As Object, e As EventArgs) Handles SourceLocationCB.SelectedValueChanged
        Dim cmd As New MySqlCommand
        ' Targets are the other locations of the warehouse that holds the source location, found
        ' through the subquery on location; the source itself is excluded.
        cmd.CommandText = "SELECT location_id, CONCAT(reference, ' / ', location_name) AS location_text FROM mu_v_locationinfo " &
            "WHERE warehouse_id = (SELECT warehouse_id FROM location WHERE location_id = @location_id) AND location_id <> @location_id ORDER BY location_name"
        ' Before any source is bound SelectedValue is Nothing, and the id 0 is sent in its place
        ' instead of a null parameter.
        cmd.Parameters.AddWithValue("@location_id", If(SourceLocationCB.SelectedValue Is Nothing, 0, SourceLocationCB.SelectedValue.ToString))
        Dim ds As DataSet = _GetDataSet(cmd, "ds_target_location")
        With TargetLocationCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "location_text"
            .ValueMember = "location_id"
        End With
    End Sub

    Private Sub BtnTransfer_Click(sender As Object, e As EventArgs) Handles BtnTransfer.Click
        ' All three inputs are checked before any conversion, so the Integer assignments below
        ' never run on an empty selection or non-numeric text.
        If SourceLocationCB.SelectedValue Is Nothing Or TargetLocationCB.SelectedValue Is Nothing Or Not IsNumeric(QuantityTxt.Text) Then
            MsgBox("Elija el producto, las ubicaciones y la cantidad", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        Dim source_location_id As Integer = SourceLocationCB.SelectedValue.ToString
        Dim target_location_id As Integer = TargetLocationCB.SelectedValue.ToString
        ' The quantity must be positive and available at the source; IsNumeric accepts decimals,
        ' and CInt then rounds them, e.g. "2.5" becomes 2.
        If CInt(QuantityTxt.Text) <= 0 Or Not _inStock(ProductIdLbl.Text, source_location_id, CInt(QuantityTxt.Text)) Then
            MsgBox("No hay stock suficiente en la ubicacion de origen", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' The stock move runs with the ids and the quantity that were just checked, and every cost
        ' argument is "0.00".
        _ProductStockUpdate(ProductIdLbl.Text, QuantityTxt.Text, 2, "BIN", "Bin Transfer", source_location_id, target_location_id, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        MsgBox("Transferencia realizada")
        ' Reloads the origin list with the new quantities.
        ProductIdLbl_TextChanged(ProductIdLbl, EventArgs.Empty)
        ' The quantity is cleared so that a second click does not repeat the same transfer.
        QuantityTxt.Text = ""
    End Sub
End Class
