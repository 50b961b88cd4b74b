<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SaleOrderDetailForm
    Inherits Telerik.WinControls.UI.RadForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.KitGridView = New System.Windows.Forms.DataGridView()
        Me.CartGridView = New System.Windows.Forms.DataGridView()
        Me.SaleOrderIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.SODateAddTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ChannelTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ReferenceOrderTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ShippingIdNumberTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.SaleOrderStatusIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.SaleOrderStatusNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ShippingStatus = New Telerik.WinControls.UI.RadTextBox()
        Me.PaymentNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.CarrierTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.TrackingNumberTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ProductIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.SellerSkuTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.SupplierIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.SupplierNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.CostTaxExcTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.CostTaxIncTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ProductAvgCostTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.SaleOrderDetailIdLBL = New Telerik.WinControls.UI.RadLabel()
        Me.CustomerIdLBL = New Telerik.WinControls.UI.RadLabel()
        Me.isKitLBL = New Telerik.WinControls.UI.RadLabel()
        Me.isCartLBL = New Telerik.WinControls.UI.RadLabel()
        Me.ChangePayBtn = New Telerik.WinControls.UI.RadButton()
        Me.ShippmentBtn = New Telerik.WinControls.UI.RadButton()
        Me.MainTab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.KitGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CartGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleOrderIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SODateAddTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceOrderTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippingIdNumberTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleOrderStatusIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleOrderStatusNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippingStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PaymentNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarrierTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackingNumberTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SellerSkuTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxExcTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CostTaxIncTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductAvgCostTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleOrderDetailIdLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerIdLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isKitLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isCartLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChangePayBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShippmentBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.TabPage1)
        Me.MainTab.Controls.Add(Me.TabPage2)
        Me.MainTab.Controls.Add(Me.TabPage3)
        Me.MainTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainTab.Location = New System.Drawing.Point(0, 0)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(690, 360)
        Me.MainTab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.RadLabel1)
        Me.TabPage1.Controls.Add(Me.SaleOrderIdTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel2)
        Me.TabPage1.Controls.Add(Me.SODateAddTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel3)
        Me.TabPage1.Controls.Add(Me.ChannelTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel4)
        Me.TabPage1.Controls.Add(Me.ReferenceOrderTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel5)
        Me.TabPage1.Controls.Add(Me.ShippingIdNumberTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel6)
        Me.TabPage1.Controls.Add(Me.SaleOrderStatusIdTxt)
        Me.TabPage1.Controls.Add(Me.SaleOrderStatusNameTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel7)
        Me.TabPage1.Controls.Add(Me.ShippingStatus)
        Me.TabPage1.Controls.Add(Me.RadLabel8)
        Me.TabPage1.Controls.Add(Me.PaymentNameTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel9)
        Me.TabPage1.Controls.Add(Me.CarrierTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel10)
        Me.TabPage1.Controls.Add(Me.TrackingNumberTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel11)
        Me.TabPage1.Controls.Add(Me.ProductIdTXT)
        Me.TabPage1.Controls.Add(Me.RadLabel12)
        Me.TabPage1.Controls.Add(Me.SellerSkuTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel13)
        Me.TabPage1.Controls.Add(Me.ProductNameTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel14)
        Me.TabPage1.Controls.Add(Me.SupplierIdTxt)
        Me.TabPage1.Controls.Add(Me.SupplierNameTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel15)
        Me.TabPage1.Controls.Add(Me.QuantityTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel16)
        Me.TabPage1.Controls.Add(Me.CostTaxExcTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel17)
        Me.TabPage1.Controls.Add(Me.CostTaxIncTxt)
        Me.TabPage1.Controls.Add(Me.RadLabel18)
        Me.TabPage1.Controls.Add(Me.ProductAvgCostTxt)
        Me.TabPage1.Controls.Add(Me.SaleOrderDetailIdLBL)
        Me.TabPage1.Controls.Add(Me.CustomerIdLBL)
        Me.TabPage1.Controls.Add(Me.isKitLBL)
        Me.TabPage1.Controls.Add(Me.isCartLBL)
        Me.TabPage1.Controls.Add(Me.ChangePayBtn)
        Me.TabPage1.Controls.Add(Me.ShippmentBtn)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(682, 334)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Detalle"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.KitGridView)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(682, 334)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Kit"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'KitGridView
        '
        Me.KitGridView.AllowUserToAddRows = False
        Me.KitGridView.AllowUserToDeleteRows = False
        Me.KitGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.KitGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.KitGridView.Location = New System.Drawing.Point(3, 3)
        Me.KitGridView.Name = "KitGridView"
        Me.KitGridView.ReadOnly = True
        Me.KitGridView.Size = New System.Drawing.Size(676, 328)
        Me.KitGridView.TabIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CartGridView)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(682, 334)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Carrito"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CartGridView
        '
        Me.CartGridView.AllowUserToAddRows = False
        Me.CartGridView.AllowUserToDeleteRows = False
        Me.CartGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.CartGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CartGridView.Location = New System.Drawing.Point(3, 3)
        Me.CartGridView.Name = "CartGridView"
        Me.CartGridView.ReadOnly = True
        Me.CartGridView.Size = New System.Drawing.Size(676, 328)
        Me.CartGridView.TabIndex = 0
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(10, 13)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel1.TabIndex = 1
        Me.RadLabel1.Text = "Orden de venta"
        '
        'SaleOrderIdTxt
        '
        Me.SaleOrderIdTxt.Location = New System.Drawing.Point(110, 12)
        Me.SaleOrderIdTxt.Name = "SaleOrderIdTxt"
        Me.SaleOrderIdTxt.ReadOnly = True
        Me.SaleOrderIdTxt.Size = New System.Drawing.Size(220, 20)
        Me.SaleOrderIdTxt.TabIndex = 2
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(10, 41)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel2.TabIndex = 3
        Me.RadLabel2.Text = "Fecha"
        '
        'SODateAddTxt
        '
        Me.SODateAddTxt.Location = New System.Drawing.Point(110, 40)
        Me.SODateAddTxt.Name = "SODateAddTxt"
        Me.SODateAddTxt.ReadOnly = True
        Me.SODateAddTxt.Size = New System.Drawing.Size(220, 20)
        Me.SODateAddTxt.TabIndex = 4
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(10, 69)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel3.TabIndex = 5
        Me.RadLabel3.Text = "Canal"
        '
        'ChannelTxt
        '
        Me.ChannelTxt.Location = New System.Drawing.Point(110, 68)
        Me.ChannelTxt.Name = "ChannelTxt"
        Me.ChannelTxt.ReadOnly = True
        Me.ChannelTxt.Size = New System.Drawing.Size(220, 20)
        Me.ChannelTxt.TabIndex = 6
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(10, 97)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel4.TabIndex = 7
        Me.RadLabel4.Text = "Orden canal"
        '
        'ReferenceOrderTxt
        '
        Me.ReferenceOrderTxt.Location = New System.Drawing.Point(110, 96)
        Me.ReferenceOrderTxt.Name = "ReferenceOrderTxt"
        Me.ReferenceOrderTxt.ReadOnly = True
        Me.ReferenceOrderTxt.Size = New System.Drawing.Size(220, 20)
        Me.ReferenceOrderTxt.TabIndex = 8
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(10, 125)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel5.TabIndex = 9
        Me.RadLabel5.Text = "Carrito"
        '
        'ShippingIdNumberTxt
        '
        Me.ShippingIdNumberTxt.Location = New System.Drawing.Point(110, 124)
        Me.ShippingIdNumberTxt.Name = "ShippingIdNumberTxt"
        Me.ShippingIdNumberTxt.ReadOnly = True
        Me.ShippingIdNumberTxt.Size = New System.Drawing.Size(220, 20)
        Me.ShippingIdNumberTxt.TabIndex = 10
        '
        'RadLabel6
        '
        Me.RadLabel6.Location = New System.Drawing.Point(10, 153)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel6.TabIndex = 11
        Me.RadLabel6.Text = "Estatus"
        '
        'SaleOrderStatusIdTxt
        '
        Me.SaleOrderStatusIdTxt.Location = New System.Drawing.Point(110, 152)
        Me.SaleOrderStatusIdTxt.Name = "SaleOrderStatusIdTxt"
        Me.SaleOrderStatusIdTxt.ReadOnly = True
        Me.SaleOrderStatusIdTxt.Size = New System.Drawing.Size(40, 20)
        Me.SaleOrderStatusIdTxt.TabIndex = 12
        '
        'SaleOrderStatusNameTxt
        '
        Me.SaleOrderStatusNameTxt.Location = New System.Drawing.Point(155, 152)
        Me.SaleOrderStatusNameTxt.Name = "SaleOrderStatusNameTxt"
        Me.SaleOrderStatusNameTxt.ReadOnly = True
        Me.SaleOrderStatusNameTxt.Size = New System.Drawing.Size(175, 20)
        Me.SaleOrderStatusNameTxt.TabIndex = 13
        '
        'RadLabel7
        '
        Me.RadLabel7.Location = New System.Drawing.Point(10, 181)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel7.TabIndex = 14
        Me.RadLabel7.Text = "Estatus canal"
        '
        'ShippingStatus
        '
        Me.ShippingStatus.Location = New System.Drawing.Point(110, 180)
        Me.ShippingStatus.Name = "ShippingStatus"
        Me.ShippingStatus.ReadOnly = True
        Me.ShippingStatus.Size = New System.Drawing.Size(220, 20)
        Me.ShippingStatus.TabIndex = 15
        '
        'RadLabel8
        '
        Me.RadLabel8.Location = New System.Drawing.Point(10, 209)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel8.TabIndex = 16
        Me.RadLabel8.Text = "Forma de pago"
        '
        'PaymentNameTxt
        '
        Me.PaymentNameTxt.Location = New System.Drawing.Point(110, 208)
        Me.PaymentNameTxt.Name = "PaymentNameTxt"
        Me.PaymentNameTxt.ReadOnly = True
        Me.PaymentNameTxt.Size = New System.Drawing.Size(220, 20)
        Me.PaymentNameTxt.TabIndex = 17
        '
        'RadLabel9
        '
        Me.RadLabel9.Location = New System.Drawing.Point(10, 237)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel9.TabIndex = 18
        Me.RadLabel9.Text = "Paqueteria"
        '
        'CarrierTxt
        '
        Me.CarrierTxt.Location = New System.Drawing.Point(110, 236)
        Me.CarrierTxt.Name = "CarrierTxt"
        Me.CarrierTxt.ReadOnly = True
        Me.CarrierTxt.Size = New System.Drawing.Size(220, 20)
        Me.CarrierTxt.TabIndex = 19
        '
        'RadLabel10
        '
        Me.RadLabel10.Location = New System.Drawing.Point(10, 265)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel10.TabIndex = 20
        Me.RadLabel10.Text = "Guia"
        '
        'TrackingNumberTxt
        '
        Me.TrackingNumberTxt.Location = New System.Drawing.Point(110, 264)
        Me.TrackingNumberTxt.Name = "TrackingNumberTxt"
        Me.TrackingNumberTxt.ReadOnly = True
        Me.TrackingNumberTxt.Size = New System.Drawing.Size(220, 20)
        Me.TrackingNumberTxt.TabIndex = 21
        '
        'RadLabel11
        '
        Me.RadLabel11.Location = New System.Drawing.Point(340, 13)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel11.TabIndex = 22
        Me.RadLabel11.Text = "SKU"
        '
        'ProductIdTXT
        '
        Me.ProductIdTXT.Location = New System.Drawing.Point(440, 12)
        Me.ProductIdTXT.Name = "ProductIdTXT"
        Me.ProductIdTXT.ReadOnly = True
        Me.ProductIdTXT.Size = New System.Drawing.Size(220, 20)
        Me.ProductIdTXT.TabIndex = 23
        '
        'RadLabel12
        '
        Me.RadLabel12.Location = New System.Drawing.Point(340, 41)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel12.TabIndex = 24
        Me.RadLabel12.Text = "SellerSku"
        '
        'SellerSkuTxt
        '
        Me.SellerSkuTxt.Location = New System.Drawing.Point(440, 40)
        Me.SellerSkuTxt.Name = "SellerSkuTxt"
        Me.SellerSkuTxt.ReadOnly = True
        Me.SellerSkuTxt.Size = New System.Drawing.Size(220, 20)
        Me.SellerSkuTxt.TabIndex = 25
        '
        'RadLabel13
        '
        Me.RadLabel13.Location = New System.Drawing.Point(340, 69)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel13.TabIndex = 26
        Me.RadLabel13.Text = "Producto"
        '
        'ProductNameTxt
        '
        Me.ProductNameTxt.Location = New System.Drawing.Point(440, 68)
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.ProductNameTxt.ReadOnly = True
        Me.ProductNameTxt.Size = New System.Drawing.Size(220, 20)
        Me.ProductNameTxt.TabIndex = 27
        '
        'RadLabel14
        '
        Me.RadLabel14.Location = New System.Drawing.Point(340, 97)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel14.TabIndex = 28
        Me.RadLabel14.Text = "Proveedor"
        '
        'SupplierIdTxt
        '
        Me.SupplierIdTxt.Location = New System.Drawing.Point(440, 96)
        Me.SupplierIdTxt.Name = "SupplierIdTxt"
        Me.SupplierIdTxt.ReadOnly = True
        Me.SupplierIdTxt.Size = New System.Drawing.Size(40, 20)
        Me.SupplierIdTxt.TabIndex = 29
        '
        'SupplierNameTxt
        '
        Me.SupplierNameTxt.Location = New System.Drawing.Point(485, 96)
        Me.SupplierNameTxt.Name = "SupplierNameTxt"
        Me.SupplierNameTxt.ReadOnly = True
        Me.SupplierNameTxt.Size = New System.Drawing.Size(175, 20)
        Me.SupplierNameTxt.TabIndex = 30
        '
        'RadLabel15
        '
        Me.RadLabel15.Location = New System.Drawing.Point(340, 125)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel15.TabIndex = 31
        Me.RadLabel15.Text = "Cantidad"
        '
        'QuantityTxt
        '
        Me.QuantityTxt.Location = New System.Drawing.Point(440, 124)
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.QuantityTxt.ReadOnly = True
        Me.QuantityTxt.Size = New System.Drawing.Size(220, 20)
        Me.QuantityTxt.TabIndex = 32
        '
        'RadLabel16
        '
        Me.RadLabel16.Location = New System.Drawing.Point(340, 153)
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel16.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel16.TabIndex = 33
        Me.RadLabel16.Text = "Costo s/IVA"
        '
        'CostTaxExcTxt
        '
        Me.CostTaxExcTxt.Location = New System.Drawing.Point(440, 152)
        Me.CostTaxExcTxt.Name = "CostTaxExcTxt"
        Me.CostTaxExcTxt.ReadOnly = True
        Me.CostTaxExcTxt.Size = New System.Drawing.Size(220, 20)
        Me.CostTaxExcTxt.TabIndex = 34
        '
        'RadLabel17
        '
        Me.RadLabel17.Location = New System.Drawing.Point(340, 181)
        Me.RadLabel17.Name = "RadLabel17"
        Me.RadLabel17.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel17.TabIndex = 35
        Me.RadLabel17.Text = "Costo c/IVA"
        '
        'CostTaxIncTxt
        '
        Me.CostTaxIncTxt.Location = New System.Drawing.Point(440, 180)
        Me.CostTaxIncTxt.Name = "CostTaxIncTxt"
        Me.CostTaxIncTxt.ReadOnly = True
        Me.CostTaxIncTxt.Size = New System.Drawing.Size(220, 20)
        Me.CostTaxIncTxt.TabIndex = 36
        '
        'RadLabel18
        '
        Me.RadLabel18.Location = New System.Drawing.Point(340, 209)
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel18.Size = New System.Drawing.Size(100, 18)
        Me.RadLabel18.TabIndex = 37
        Me.RadLabel18.Text = "Costo promedio"
        '
        'ProductAvgCostTxt
        '
        Me.ProductAvgCostTxt.Location = New System.Drawing.Point(440, 208)
        Me.ProductAvgCostTxt.Name = "ProductAvgCostTxt"
        Me.ProductAvgCostTxt.ReadOnly = True
        Me.ProductAvgCostTxt.Size = New System.Drawing.Size(220, 20)
        Me.ProductAvgCostTxt.TabIndex = 38
        '
        'SaleOrderDetailIdLBL
        '
        Me.SaleOrderDetailIdLBL.Location = New System.Drawing.Point(340, 250)
        Me.SaleOrderDetailIdLBL.Name = "SaleOrderDetailIdLBL"
        Me.SaleOrderDetailIdLBL.Size = New System.Drawing.Size(12, 18)
        Me.SaleOrderDetailIdLBL.TabIndex = 39
        Me.SaleOrderDetailIdLBL.Text = "0"
        Me.SaleOrderDetailIdLBL.Visible = False
        '
        'CustomerIdLBL
        '
        Me.CustomerIdLBL.Location = New System.Drawing.Point(360, 250)
        Me.CustomerIdLBL.Name = "CustomerIdLBL"
        Me.CustomerIdLBL.Size = New System.Drawing.Size(12, 18)
        Me.CustomerIdLBL.TabIndex = 40
        Me.CustomerIdLBL.Text = "0"
        Me.CustomerIdLBL.Visible = False
        '
        'isKitLBL
        '
        Me.isKitLBL.Location = New System.Drawing.Point(380, 250)
        Me.isKitLBL.Name = "isKitLBL"
        Me.isKitLBL.Size = New System.Drawing.Size(12, 18)
        Me.isKitLBL.TabIndex = 41
        Me.isKitLBL.Text = "0"
        Me.isKitLBL.Visible = False
        '
        'isCartLBL
        '
        Me.isCartLBL.Location = New System.Drawing.Point(400, 250)
        Me.isCartLBL.Name = "isCartLBL"
        Me.isCartLBL.Size = New System.Drawing.Size(12, 18)
        Me.isCartLBL.TabIndex = 42
        Me.isCartLBL.Text = "0"
        Me.isCartLBL.Visible = False
        '
        'ChangePayBtn
        '
        Me.ChangePayBtn.Location = New System.Drawing.Point(10, 295)
        Me.ChangePayBtn.Name = "ChangePayBtn"
        Me.ChangePayBtn.Size = New System.Drawing.Size(150, 24)
        Me.ChangePayBtn.TabIndex = 43
        Me.ChangePayBtn.Text = "Cambiar Forma de Pago"
        '
        'ShippmentBtn
        '
        Me.ShippmentBtn.Location = New System.Drawing.Point(170, 295)
        Me.ShippmentBtn.Name = "ShippmentBtn"
        Me.ShippmentBtn.Size = New System.Drawing.Size(150, 24)
        Me.ShippmentBtn.TabIndex = 44
        Me.ShippmentBtn.Text = "Creacion de Envios"
        '
        'SaleOrderDetailForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 360)
        Me.Controls.Add(Me.MainTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "SaleOrderDetailForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Detalle de Venta"
        Me.ThemeName = "Fluent"
        Me.MainTab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.KitGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CartGridView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleOrderIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SODateAddTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceOrderTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippingIdNumberTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleOrderStatusIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleOrderStatusNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippingStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PaymentNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarrierTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackingNumberTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SellerSkuTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxExcTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CostTaxIncTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductAvgCostTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleOrderDetailIdLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerIdLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isKitLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isCartLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChangePayBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShippmentBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents KitGridView As System.Windows.Forms.DataGridView
    Friend WithEvents CartGridView As System.Windows.Forms.DataGridView
    Friend WithEvents SaleOrderIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SODateAddTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ChannelTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ReferenceOrderTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ShippingIdNumberTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleOrderStatusIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaleOrderStatusNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ShippingStatus As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PaymentNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CarrierTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TrackingNumberTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SellerSkuTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxExcTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CostTaxIncTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProductAvgCostTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel16 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel17 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SaleOrderDetailIdLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CustomerIdLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents isKitLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents isCartLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChangePayBtn As Telerik.WinControls.UI.RadButton
    Friend WithEvents ShippmentBtn As Telerik.WinControls.UI.RadButton
End Class
