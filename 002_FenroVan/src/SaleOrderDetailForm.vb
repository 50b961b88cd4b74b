'Skeleton of a window the program opens; its job is written by the issue of its area.
Public Class SaleOrderDetailForm
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents CarrierTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ChannelTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxExcTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxIncTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PaymentNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductAvgCostTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ReferenceOrderTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleOrderIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleOrderStatusIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleOrderStatusNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SellerSkuTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ShippingIdNumberTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ShippingStatus As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SODateAddTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TrackingNumberTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CustomerIdLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents isCartLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents isKitLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SaleOrderDetailIdLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MainTab As System.Windows.Forms.TabControl

    Public Sub New()
        Me.CarrierTxt = New Telerik.WinControls.UI.RadTextBox
        Me.CarrierTxt.Name = "CarrierTxt"
        Me.Controls.Add(Me.CarrierTxt)
        Me.ChannelTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ChannelTxt.Name = "ChannelTxt"
        Me.Controls.Add(Me.ChannelTxt)
        Me.CostTaxExcTxt = New Telerik.WinControls.UI.RadTextBox
        Me.CostTaxExcTxt.Name = "CostTaxExcTxt"
        Me.Controls.Add(Me.CostTaxExcTxt)
        Me.CostTaxIncTxt = New Telerik.WinControls.UI.RadTextBox
        Me.CostTaxIncTxt.Name = "CostTaxIncTxt"
        Me.Controls.Add(Me.CostTaxIncTxt)
        Me.PaymentNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.PaymentNameTxt.Name = "PaymentNameTxt"
        Me.Controls.Add(Me.PaymentNameTxt)
        Me.ProductAvgCostTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ProductAvgCostTxt.Name = "ProductAvgCostTxt"
        Me.Controls.Add(Me.ProductAvgCostTxt)
        Me.ProductIdTXT = New Telerik.WinControls.UI.RadTextBox
        Me.ProductIdTXT.Name = "ProductIdTXT"
        Me.Controls.Add(Me.ProductIdTXT)
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.Controls.Add(Me.ProductNameTxt)
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.Controls.Add(Me.QuantityTxt)
        Me.ReferenceOrderTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ReferenceOrderTxt.Name = "ReferenceOrderTxt"
        Me.Controls.Add(Me.ReferenceOrderTxt)
        Me.SaleOrderIdTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SaleOrderIdTxt.Name = "SaleOrderIdTxt"
        Me.Controls.Add(Me.SaleOrderIdTxt)
        Me.SaleOrderStatusIdTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SaleOrderStatusIdTxt.Name = "SaleOrderStatusIdTxt"
        Me.Controls.Add(Me.SaleOrderStatusIdTxt)
        Me.SaleOrderStatusNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SaleOrderStatusNameTxt.Name = "SaleOrderStatusNameTxt"
        Me.Controls.Add(Me.SaleOrderStatusNameTxt)
        Me.SellerSkuTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SellerSkuTxt.Name = "SellerSkuTxt"
        Me.Controls.Add(Me.SellerSkuTxt)
        Me.ShippingIdNumberTxt = New Telerik.WinControls.UI.RadTextBox
        Me.ShippingIdNumberTxt.Name = "ShippingIdNumberTxt"
        Me.Controls.Add(Me.ShippingIdNumberTxt)
        Me.ShippingStatus = New Telerik.WinControls.UI.RadTextBox
        Me.ShippingStatus.Name = "ShippingStatus"
        Me.Controls.Add(Me.ShippingStatus)
        Me.SODateAddTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SODateAddTxt.Name = "SODateAddTxt"
        Me.Controls.Add(Me.SODateAddTxt)
        Me.SupplierIdTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SupplierIdTxt.Name = "SupplierIdTxt"
        Me.Controls.Add(Me.SupplierIdTxt)
        Me.SupplierNameTxt = New Telerik.WinControls.UI.RadTextBox
        Me.SupplierNameTxt.Name = "SupplierNameTxt"
        Me.Controls.Add(Me.SupplierNameTxt)
        Me.TrackingNumberTxt = New Telerik.WinControls.UI.RadTextBox
        Me.TrackingNumberTxt.Name = "TrackingNumberTxt"
        Me.Controls.Add(Me.TrackingNumberTxt)
        Me.CustomerIdLBL = New Telerik.WinControls.UI.RadLabel
        Me.CustomerIdLBL.Name = "CustomerIdLBL"
        Me.Controls.Add(Me.CustomerIdLBL)
        Me.isCartLBL = New Telerik.WinControls.UI.RadLabel
        Me.isCartLBL.Name = "isCartLBL"
        Me.Controls.Add(Me.isCartLBL)
        Me.isKitLBL = New Telerik.WinControls.UI.RadLabel
        Me.isKitLBL.Name = "isKitLBL"
        Me.Controls.Add(Me.isKitLBL)
        Me.SaleOrderDetailIdLBL = New Telerik.WinControls.UI.RadLabel
        Me.SaleOrderDetailIdLBL.Name = "SaleOrderDetailIdLBL"
        Me.Controls.Add(Me.SaleOrderDetailIdLBL)
        Me.MainTab = New System.Windows.Forms.TabControl
        Me.MainTab.Name = "MainTab"
        Me.Controls.Add(Me.MainTab)
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Name = "SaleOrderDetailForm"
        Me.Text = "Detalle de Venta"
    End Sub
End Class
