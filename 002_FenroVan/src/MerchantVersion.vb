Imports MySqlConnector

Public Class MerchantVersion


    Private Sub MerchantVersion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim toConnect As New MySqlCommand
        Dim version As String = Application.ProductVersion
        VersionLBL.Text = version
        toConnect.CommandText = "SELECT `value` FROM m_configuration WHERE `name` = @name;"
        toConnect.Parameters.AddWithValue("@name", "version" & version)
        Dim versionDetail As String = _execScalar(toConnect)
        VersionTxt.Text = versionDetail
    End Sub
    Private Sub cmdActualizar_Click(sender As Object, e As EventArgs) Handles cmdActualizar.Click
        Dim proceso As New Process
        ' Resolved from the executable's folder, not the current working directory.
        proceso.StartInfo = New ProcessStartInfo(System.IO.Path.Combine(Application.StartupPath, "updater.exe"))
        ' Start returns without waiting for the updater, so this form keeps running alongside it.
        proceso.Start()
    End Sub
End Class
