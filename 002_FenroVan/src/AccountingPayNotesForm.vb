'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class AccountingPayNotesForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents PayNoteIdTxt As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.PayNoteIdTxt = New Telerik.WinControls.UI.RadTextBox
        Me.PayNoteIdTxt.Name = "PayNoteIdTxt"
        Me.Controls.Add(Me.PayNoteIdTxt)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "AccountingPayNotesForm"
        Me.Text = "Nota de Pago"
    End Sub
End Class
