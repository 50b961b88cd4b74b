' Hosts a WPF ListadoReembolsos view inside ElementHost1 when the form loads.
Imports System.Windows.Forms.Integration

Public Class frmListadoReembolsos

    Public Property User_ID As String

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim view As New MerchantBLLWPF.Formas.ListadoReembolsos
        Me.ElementHost1.Child = view
    End Sub

End Class
