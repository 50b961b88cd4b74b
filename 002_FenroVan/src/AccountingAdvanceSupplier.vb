'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class AccountingAdvanceSupplier
    Inherits Telerik.WinControls.UI.RadForm


    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "AccountingAdvanceSupplier"
        Me.Text = "Nuevo Anticipo"
    End Sub
End Class
