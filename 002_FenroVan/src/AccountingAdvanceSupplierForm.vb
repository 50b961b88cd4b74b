'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class AccountingAdvanceSupplierForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents AdvanceIdTXT As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.AdvanceIdTXT = New Telerik.WinControls.UI.RadTextBox
        Me.AdvanceIdTXT.Name = "AdvanceIdTXT"
        Me.Controls.Add(Me.AdvanceIdTXT)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "AccountingAdvanceSupplierForm"
        Me.Text = "Anticipo"
    End Sub
End Class
