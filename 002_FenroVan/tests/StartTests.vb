Public Class StartTests

    <Fact>
    Public Sub MsgBoxDoesNotBlock()
        TestSupport.Reset()
        MsgBox("hola", MsgBoxStyle.Information, "Aviso")
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("hola"))
    End Sub
End Class
