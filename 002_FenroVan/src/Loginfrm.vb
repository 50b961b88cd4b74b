Imports Telerik.WinControls

Public Class Loginfrm

    ''' <summary>
    ''' _login fills ds_userinfo, writes the user into MDIParent1's status bar and shows the menus
    ''' the user may use. An alpha user also gets AlphaLevelLBL through _alphalogin.
    ''' </summary>
    Private Sub AcceptBtn_Click(sender As Object, e As EventArgs) Handles AcceptBtn.Click
        If EmailTxt.Text.Trim.Length = 0 Or PasswordTxt.Text.Length = 0 Then
            RadMessageBox.Show("Escriba su correo y su contraseña", "Aviso", MessageBoxButtons.OK, RadMessageIcon.Exclamation)
            Exit Sub
        End If
        If ModelUser._login(EmailTxt.Text.Trim, PasswordTxt.Text) Then
            If ModelUser.ds_userinfo.Tables(0).Rows(0)("alpha") = 1 Then
                ModelUser._alphalogin(EmailTxt.Text.Trim, PasswordTxt.Text)
            End If
            Me.Close()
        Else
            RadMessageBox.Show("Correo o contraseña incorrectos", "Error", MessageBoxButtons.OK, RadMessageIcon.Error)
            PasswordTxt.Select()
        End If
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Me.Close()
    End Sub
End Class
