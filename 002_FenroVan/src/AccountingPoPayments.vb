'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class AccountingPoPayments
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents InvoiceNbrTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PayNoteiDLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Ap_IdTxt As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.InvoiceNbrTXT = New Telerik.WinControls.UI.RadTextBox
        Me.InvoiceNbrTXT.Name = "InvoiceNbrTXT"
        Me.Controls.Add(Me.InvoiceNbrTXT)
        Me.PayNoteiDLBL = New Telerik.WinControls.UI.RadLabel
        Me.PayNoteiDLBL.Name = "PayNoteiDLBL"
        Me.Controls.Add(Me.PayNoteiDLBL)
        Me.Ap_IdTxt = New Telerik.WinControls.UI.RadTextBox
        Me.Ap_IdTxt.Name = "Ap_IdTxt"
        Me.Controls.Add(Me.Ap_IdTxt)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "AccountingPoPayments"
        Me.Text = "Pagos de Factura"
    End Sub

    Public Sub _LoadPaymentList()
        Throw New NotImplementedException("AccountingPoPayments._LoadPaymentList")
    End Sub
End Class
