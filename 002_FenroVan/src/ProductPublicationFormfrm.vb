' Records a product's publication on a sales channel. Loading fills the channel list from the
' channel table. The accept button checks the first reference, inserts a product_to_publication
' row stamped with the server time and the current user, reloads the calling form's publications
' grid, and closes. ProductForm must be set before the accept button is clicked.
Imports MySqlConnector
Public Class ProductPublicationFormfrm
    ''' <summary>The product form that opened this dialog; its publications grid is reloaded.</summary>
    Public ProductForm As ProductFormfrm

    Private Sub ProductPublicationFormfrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mycmd As New MySqlCommand

        mycmd.CommandText = "SELECT channel_id, channel_name FROM channel ORDER BY 2"
        Dim ds = _GetDataSet(mycmd, "ds_channel_list")

        With CBChannel_id
            .DataSource = ds.Tables(0)
            .DisplayMember = "channel_name"
            .ValueMember = "channel_id"
            ' Preselects the first channel by name so SelectedValue has a value when the insert
            ' reads it.
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim mycmd As New MySqlCommand
        Dim product_id, channel_id As Integer
        Dim reference1, reference2 As String

        ' The label must hold a whole number, or CInt throws.
        product_id = CInt(ProductIDLBL.Text)
        channel_id = CInt(CBChannel_id.SelectedValue.ToString)
        reference1 = Reference1Txt.Text
        reference2 = Reference2Txt.Text

        ' A reference of two characters or fewer is rejected: "AB" fails, "ABC" passes.
        If Len(reference1) <= 2 Or IsNothing(reference1) Then
            MsgBox("Debe ingresar la referencia para esta publicacion", MsgBoxStyle.Critical, "Error")
            Reference1Txt.Focus()
            Exit Sub
        End If

        '>> query
        mycmd.CommandText = "INSERT INTO `product_to_publication` (`product_id`, `reference1`, `reference2`, `channel_id`, `date_created`, user_id) VALUES (@product_id, @reference1, @reference2, @channel_id, NOW(), @user_id);"
        mycmd.Parameters.AddWithValue("@product_id", product_id)
        mycmd.Parameters.AddWithValue("@reference1", reference1)
        mycmd.Parameters.AddWithValue("@reference2", reference2)
        mycmd.Parameters.AddWithValue("@channel_id", channel_id)
        ' The user id is taken as text from the main window's label.
        mycmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)

        _InsertUpdateData(mycmd)

        'UPDATE GRIDVIEW
        ProductForm._loadPublicationInfo()
        MsgBox("Se agrego publicacion correctamente")

        Me.Dispose()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub
End Class
