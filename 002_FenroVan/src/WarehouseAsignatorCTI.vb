''' <summary>
''' Wires the base Load event and Button3's Click event to handlers with empty bodies.
''' </summary>
Public Class WarehouseAsignatorCTI

    Private Sub WarehouseAsignatorCTI_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

    End Sub
End Class
