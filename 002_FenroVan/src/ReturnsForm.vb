'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class ReturnsForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ReturnIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SourceLBL As Telerik.WinControls.UI.RadLabel

    Public Sub New()
        Me.ReturnIdTXT = New Telerik.WinControls.UI.RadTextBox
        Me.ReturnIdTXT.Name = "ReturnIdTXT"
        Me.Controls.Add(Me.ReturnIdTXT)
        Me.SourceLBL = New Telerik.WinControls.UI.RadLabel
        Me.SourceLBL.Name = "SourceLBL"
        Me.Controls.Add(Me.SourceLBL)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "ReturnsForm"
        Me.Text = "Devolucion"
    End Sub
End Class
