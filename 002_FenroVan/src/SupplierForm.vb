Imports MySqlConnector
Public Class SupplierForm
    ''' <summary>
    ''' Checks the required fields, inserts one supplier row from the form, refreshes the supplier
    ''' list and closes this form; any failed check exits before the insert.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim command As New MySqlCommand
        Dim SupplierName, FiscalName, SupplierAddress1, SupplierAddress2, SupplierAddress3, SupplierZipCode, SupplierPhone, ContactName, ContactPhone, ContactEmail As String

        Dim SupplierType As Integer


        SupplierName = SupplierNameTxt.Text
        FiscalName = FiscalNameTxt.Text
        ContactEmail = ContactEmailTxt.Text
        ContactName = ContactNameTxt.Text
        ContactPhone = ContactPhoneTxt.Text

        ' The value is the supplier_type_id set as ValueMember in SupplierForm_Load and is
        ' converted to Integer on assignment; with nothing selected, SelectedValue is Nothing and
        ' ToString throws.
        SupplierType = SupplierTypeCB.SelectedValue.ToString

        ' Each required field is checked in turn: the first empty one shows the message, gets
        ' focus and stops the save. Len of Nothing is 0, and a value of only spaces has a nonzero
        ' length, so it passes.
        If Len(SupplierName) <= 0 Or IsNothing(SupplierName) = True Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            SupplierNameTxt.Select()
            Exit Sub
        End If

        If Len(FiscalName) <= 0 Or IsNothing(FiscalName) = True Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            FiscalNameTxt.Select()
            Exit Sub
        End If

        If Len(ContactEmail) <= 0 Or IsNothing(ContactEmail) = True Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            ContactEmailTxt.Select()
            Exit Sub
        End If

        If Len(ContactName) <= 0 Or IsNothing(ContactName) = True Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            ContactNameTxt.Select()
            Exit Sub
        End If

        If Len(ContactPhone) <= 0 Or IsNothing(ContactPhone) = True Then
            MsgBox("Este campo es requerido", MsgBoxStyle.Critical, "Error")
            ContactPhoneTxt.Select()
            Exit Sub
        End If

        ' Only the required fields above are checked; the address, zip code and phone values come
        ' straight from their text boxes and may be empty strings. The active flag is fixed at 1
        ' and the creation date comes from the server's NOW().
        command.CommandText = "INSERT INTO `supplier` (`supplier_type_id`, `supplier_name`, `fiscalname`, `supplier_address1`, `supplier_address2`, `supplier_address3`, `supplier_zipcode`, `supplier_phone`, `contact_name`, `contact_phone`, `contact_email`, `active`, `date_created`) VALUES ( @supplier_type_id, @supplier_name, @fiscalname, @supplier_address1, @supplier_address2, @supplier_address3, @supplier_zipcode, @supplier_phone, @contact_name, @contact_phone, @contact_email, 1, NOW());"
        command.Parameters.AddWithValue("@supplier_type_id", SupplierType)
        command.Parameters.AddWithValue("@supplier_name", SupplierName)
        command.Parameters.AddWithValue("@fiscalname", FiscalName)
        command.Parameters.AddWithValue("@supplier_address1", Address1Txt.Text)
        command.Parameters.AddWithValue("@supplier_address2", Address2Txt.Text)
        command.Parameters.AddWithValue("@supplier_address3", Address3Txt.Text)
        command.Parameters.AddWithValue("@supplier_zipcode", ZipCodeTxt.Text)
        command.Parameters.AddWithValue("@supplier_phone", PhoneTxt.Text)
        command.Parameters.AddWithValue("@contact_name", ContactName)
        command.Parameters.AddWithValue("@contact_phone", ContactPhone)
        command.Parameters.AddWithValue("@contact_email", ContactEmail)
        ' No connection is set on the command here; ModelMain._InsertUpdateData receives it with
        ' its text and parameters filled in.
        ModelMain._InsertUpdateData(command)

        SupplierListfrm.LoadDataGridViewSupplierList("Todos")
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the supplier type combo from the supplier_type table, so Button1_Click can read the
    ''' selected id.
    ''' </summary>
    Private Sub SupplierForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim command = New MySqlCommand
        command.CommandText = "SELECT supplier_type_id,supplier_type_name FROM supplier_type"
        Dim DS As DataSet
        DS = ModelMain._GetDataSet(command, "supplier_type_list")
        With SupplierTypeCB
            .DataSource = DS.Tables(0)
            .DisplayMember = "supplier_type_name"
            .ValueMember = "supplier_type_id"
            ' Setting index 0 selects the first type by default; if the table has no rows, this
            ' assignment throws.
            .SelectedIndex = 0
        End With
    End Sub


    ''' <summary>
    ''' Closes the form without saving anything.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

End Class
