'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class WarehousePickingForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ScannedProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox

    Public Sub New()
        Me.ScannedProductIdLbl = New Telerik.WinControls.UI.RadLabel
        Me.ScannedProductIdLbl.Name = "ScannedProductIdLbl"
        Me.Controls.Add(Me.ScannedProductIdLbl)
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.Controls.Add(Me.ProductNameTxt)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "WarehousePickingForm"
        Me.Text = "Picking"
    End Sub

    Public Sub _productSelected(product_id As Object)
        Throw New NotImplementedException("WarehousePickingForm._productSelected")
    End Sub
End Class
