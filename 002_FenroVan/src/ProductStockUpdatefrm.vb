Imports MySqlConnector

''' <summary>
''' Manual stock adjustment of the product in ProductIDLBL: the stock of the chosen location
''' becomes the new quantity (a move of type 4, as the mass update from Excel).
''' </summary>
Public Class ProductStockUpdatefrm
    ''' <summary>The product form that opened this dialog; its stock grid is reloaded after a change.</summary>
    Public ProductForm As ProductFormfrm

    ''' <summary>
    ''' Fills the warehouse list, then the locations, then the reasons; the explicit _loadLocations
    ''' call makes sure LocationCB holds the locations of the warehouse shown when the dialog opens.
    ''' </summary>
    Private Sub ProductStockUpdatefrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT warehouse_id, reference FROM warehouse WHERE active = 1 ORDER BY 2"
        Dim ds As DataSet = _GetDataSet(cmd, "ds_warehouse_list")
        With WarehouseCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
        End With
        _loadLocations()

        cmd = New MySqlCommand
        ' The placeholder row keeps reason_id 0 first; Aplicar refuses it.
        cmd.CommandText = "SELECT 0 as 'reason_id', '--Elija una opcion--' as 'reason_description' UNION SELECT reason_id, reason_description FROM move_reason ORDER BY 1"
        ds = _GetDataSet(cmd, "ds_reason_list")
        With ReasonCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "reason_description"
            .ValueMember = "reason_id"
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub WarehouseCB_SelectedValueChanged(sender As Object, e As EventArgs) Handles WarehouseCB.SelectedValueChanged
        _loadLocations()
    End Sub

    Private Sub _loadLocations()
        Dim cmd As New MySqlCommand
        cmd.CommandText = "SELECT location_id, location_name FROM location WHERE warehouse_id = @warehouse_id ORDER BY 2"
        ' With no warehouse selected the query gets 0 instead of a Nothing value.
        cmd.Parameters.AddWithValue("@warehouse_id", If(WarehouseCB.SelectedValue Is Nothing, 0, WarehouseCB.SelectedValue.ToString))
        Dim ds As DataSet = _GetDataSet(cmd, "ds_location_list")
        With LocationCB
            .DataSource = ds.Tables(0)
            .DisplayMember = "location_name"
            .ValueMember = "location_id"
        End With
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' The adjustment right comes from the first row of the signed-in user's info; any value
        ' other than 1 stops here before anything is written.
        If ModelUser.ds_userinfo.Tables(0).Rows(0)("warehouse_manualadjust") <> 1 Then
            MsgBox("No tiene privilegios para modificar el inventario")
            Exit Sub
        End If
        If ReasonCB.SelectedValue Is Nothing OrElse ReasonCB.SelectedValue.ToString = "0" Then
            MsgBox("Seleccione la razon de este ajuste", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' Fewer than five characters is refused, so "roto" (4) fails and "caja rota" passes.
        If Len(CommentsTXT.Text) < 5 Then
            MsgBox("Escriba la razon del ajuste", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' Both checks are evaluated; either a missing location or a non-numeric quantity such as
        ' "10a" stops the save.
        If LocationCB.SelectedValue Is Nothing Or Not IsNumeric(QuantityTxt.Text) Then
            MsgBox("Elija la ubicacion y escriba la cantidad", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' The same location is passed as both origin and destination, since the stock stays where
        ' it is and only its quantity is set.
        Dim location_id As Integer = LocationCB.SelectedValue
        ' The note stored with the move is the reason text joined to the comment, e.g. "Dañado -
        ' caja rota".
        _ProductStockUpdate(ProductIDLBL.Text, QuantityTxt.Text, 4, "MANUAL", ReasonCB.Text & " - " & CommentsTXT.Text, location_id, location_id, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        MsgBox("Se aplicaron correctamente los cambios")
        ' The product form's stock grid is reloaded only when the opener set ProductForm; the
        ' dialog then disposes itself.
        If ProductForm IsNot Nothing Then ProductForm._loadStockInfo()
        Me.Dispose()
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Dispose()
    End Sub
End Class
