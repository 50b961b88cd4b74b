'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class PurchaseOrderForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents PurchaseOrderIdTXT As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.PurchaseOrderIdTXT = New Telerik.WinControls.UI.RadTextBox
        Me.PurchaseOrderIdTXT.Name = "PurchaseOrderIdTXT"
        Me.Controls.Add(Me.PurchaseOrderIdTXT)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "PurchaseOrderForm"
        Me.Text = "Orden de Compra"
    End Sub
End Class
