Imports MySqlConnector

''' <summary>
''' Shows one return for editing; Guardar writes every field and Cambiar Estatus only the status,
''' and both end in _saved.
''' </summary>
Public Class ReturnsForm

    ''' <summary>
    ''' The opener sets ReturnIdTXT (the id in `return`) and SourceLBL (0 from the tracking number
    ''' search, 1 from ReturnList) before Show, so the return is read here.
    ''' </summary>
    Private Sub ReturnsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Cmd As New MySqlCommand
        ' The combos are bound before the return is read, so the stored carrier and status can be
        ' selected by value at the end of Load.
        Cmd.CommandText = "SELECT carrier_id, carrier_name FROM carrier ORDER BY carrier_name"
        With CarrierCB
            .DataSource = _GetDataSet(Cmd, "ds_carrier").Tables(0)
            .DisplayMember = "carrier_name"
            .ValueMember = "carrier_id"
        End With

        Cmd.CommandText = "SELECT status_id, status_name FROM return_status ORDER BY status_id"
        With StatusCB
            .DataSource = _GetDataSet(Cmd, "ds_return_status").Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "status_id"
        End With

        ' The command carries no parameter until here, so the two list queries above run without
        ' one.
        Cmd.CommandText = "SELECT * FROM `return` WHERE id_return = @id_return"
        Cmd.Parameters.AddWithValue("@id_return", ReturnIdTXT.Text)
        ' The return row is expected to exist; its fields are copied as text, so a null shows as
        ' an empty box.
        Dim row As DataRow = _GetDataSet(Cmd, "ds_return").Tables(0).Rows(0)
        ReferenceOrderTxt.Text = row.Item("reference_order_number").ToString
        ProductIdTxt.Text = row.Item("product_id").ToString
        SellerSkuTxt.Text = row.Item("seller_sku").ToString
        QuantityTxt.Text = row.Item("quantity").ToString
        ChannelIdTxt.Text = row.Item("channel_id").ToString
        TrackingNumberTxt.Text = row.Item("tracking_number").ToString
        ReasonIdTxt.Text = row.Item("reason_id").ToString
        MerchandiseStateIdTxt.Text = row.Item("merchandise_state_id").ToString
        CommentsTxt.Text = row.Item("comments").ToString
        CarrierCB.SelectedValue = row.Item("carrier_id")
        StatusCB.SelectedValue = row.Item("current_status")
    End Sub

    'Guardar: the whole return, its status and a return_track entry.
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Every field goes back as shown in the form, with the combos' selected ids for carrier
        ' and status.
        _updReturn(ReturnIdTXT.Text, ProductIdTxt.Text, SellerSkuTxt.Text, ReferenceOrderTxt.Text, ChannelIdTxt.Text,
                   TrackingNumberTxt.Text, CarrierCB.SelectedValue, StatusCB.SelectedValue, ReasonIdTxt.Text,
                   MerchandiseStateIdTxt.Text, QuantityTxt.Text, CommentsTxt.Text, Nothing)
        _saved()
    End Sub

    'Cambiar Estatus: only the status, with its return_track entry.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        _updReturnStatus(StatusCB.SelectedValue, ReturnIdTXT.Text)
        ' The track entry takes the return id, the new status and the signed-in user id, with an
        ' empty string as its last value.
        _addReturnTrack(ReturnIdTXT.Text, StatusCB.SelectedValue, MDIParent1.UserID_lbl.Text, "")
        _saved()
    End Sub

    Private Sub _saved()
        MsgBox("Se guardo correctamente la información", MsgBoxStyle.Information, "Aviso")
        ' Only a form opened from ReturnList (SourceLBL "1") refreshes that list; when opened from
        ' the tracking number search nothing else reloads.
        If SourceLBL.Text = "1" Then
            ReturnList.LoadReturnList()
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Disposing instead of hiding means the next use of ReturnsForm gets a fresh default
        ' instance, whose Load reads the return it is given.
        Me.Dispose()
    End Sub
End Class
