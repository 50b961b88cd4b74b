Namespace My
    Partial Friend Class MyApplication

        'Under Mono a Process.Start of a folder or a web page throws (its shell execute finds no handler
        'here), after the export or search it follows is done: the message is shown and the program goes on.
        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            MsgBox(e.Exception.Message, MsgBoxStyle.Critical, "Error")
            e.ExitApplication = False
        End Sub
    End Class
End Namespace
