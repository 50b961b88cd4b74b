'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehouseBinTransfer
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.ProductIdLbl = New Telerik.WinControls.UI.RadLabel
        Me.ProductIdLbl.Name = "ProductIdLbl"
        Me.Controls.Add(Me.ProductIdLbl)
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.Controls.Add(Me.ProductNameTxt)
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.Controls.Add(Me.QuantityTxt)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehouseBinTransfer"
        Me.Text = "Bin Transfer"
    End Sub
End Class
