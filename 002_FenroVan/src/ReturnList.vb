'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class ReturnList
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "ReturnList"
        Me.Text = "Listado Devoluciones"
    End Sub
End Class
