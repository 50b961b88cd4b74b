''' <summary>
''' Its Load event handler is empty, so loading runs no custom setup.
''' </summary>
Public Class ProductApiResponseList

    Private Sub ProductApiResponseList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
