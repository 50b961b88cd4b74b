<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SaleOrderFormfrm
    Inherits Telerik.WinControls.UI.RadForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SaleOrderFormfrm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TxtExtendedPrice = New Telerik.WinControls.UI.RadTextBox
        Me.Label14 = New Telerik.WinControls.UI.RadLabel
        Me.CBCustomer_id = New Telerik.WinControls.UI.RadDropDownList
        Me.Button1 = New Telerik.WinControls.UI.RadButton
        Me.Label10 = New Telerik.WinControls.UI.RadLabel
        Me.TextBox11 = New Telerik.WinControls.UI.RadTextBox
        Me.Label20 = New Telerik.WinControls.UI.RadLabel
        Me.TxtComments = New Telerik.WinControls.UI.RadTextBox
        Me.Label21 = New Telerik.WinControls.UI.RadLabel
        Me.Label19 = New Telerik.WinControls.UI.RadLabel
        Me.TxtReferenceOrderNumber = New Telerik.WinControls.UI.RadTextBox
        Me.Label18 = New Telerik.WinControls.UI.RadLabel
        Me.TxtDateCreated = New Telerik.WinControls.UI.RadTextBox
        Me.TxtSaleOrderId = New Telerik.WinControls.UI.RadTextBox
        Me.Label15 = New Telerik.WinControls.UI.RadLabel
        Me.CBSaleOrderType_id = New Telerik.WinControls.UI.RadDropDownList
        Me.Label11 = New Telerik.WinControls.UI.RadLabel
        Me.CBCarrier_id = New Telerik.WinControls.UI.RadDropDownList
        Me.Label2 = New Telerik.WinControls.UI.RadLabel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TxtSearchSellerSku = New Telerik.WinControls.UI.RadTextBox
        Me.Label23 = New Telerik.WinControls.UI.RadLabel
        Me.CBSupplier_id = New Telerik.WinControls.UI.RadDropDownList
        Me.Label12 = New Telerik.WinControls.UI.RadLabel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.SourceLBL = New Telerik.WinControls.UI.RadLabel
        Me.TotalCostTaxIncLBL = New Telerik.WinControls.UI.RadLabel
        Me.LblLoadComplete = New Telerik.WinControls.UI.RadLabel
        Me.Button2 = New Telerik.WinControls.UI.RadButton
        Me.TotalC3CostLbl = New Telerik.WinControls.UI.RadLabel
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.TxtExtendedPrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBCustomer_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtReferenceOrderNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtDateCreated, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSaleOrderId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBSaleOrderType_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBCarrier_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TxtSearchSellerSku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBSupplier_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.SourceLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalCostTaxIncLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblLoadComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalC3CostLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox1.Size = New System.Drawing.Size(1109, 159)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(1, 18)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1107, 140)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TxtExtendedPrice)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.CBCustomer_id)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.TextBox11)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.TxtComments)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.TxtReferenceOrderNumber)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.TxtDateCreated)
        Me.TabPage1.Controls.Add(Me.TxtSaleOrderId)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.CBSaleOrderType_id)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.CBCarrier_id)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1099, 114)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Info Venta"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TxtExtendedPrice
        '
        Me.TxtExtendedPrice.Location = New System.Drawing.Point(537, 88)
        Me.TxtExtendedPrice.Name = "TxtExtendedPrice"
        Me.TxtExtendedPrice.ReadOnly = True
        Me.TxtExtendedPrice.Size = New System.Drawing.Size(121, 20)
        Me.TxtExtendedPrice.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(486, 91)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 18)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Total:"
        '
        'CBCustomer_id
        '
        Me.CBCustomer_id.DropDownAnimationEnabled = True
        Me.CBCustomer_id.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBCustomer_id.Location = New System.Drawing.Point(55, 35)
        Me.CBCustomer_id.Name = "CBCustomer_id"
        Me.CBCustomer_id.Size = New System.Drawing.Size(121, 20)
        Me.CBCustomer_id.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Image = My.Resources.Resources.disk
        Me.Button1.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button1.Location = New System.Drawing.Point(673, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 30)
        Me.Button1.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(7, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 18)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "Cliente:"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(537, 62)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(121, 20)
        Me.TextBox11.TabIndex = 8
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(486, 65)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(44, 18)
        Me.Label20.TabIndex = 21
        Me.Label20.Text = "Estatus:"
        '
        'TxtComments
        '
        Me.TxtComments.Location = New System.Drawing.Point(283, 11)
        Me.TxtComments.Multiline = True
        Me.TxtComments.Name = "TxtComments"
        Me.TxtComments.RootElement.StretchVertically = True
        Me.TxtComments.Size = New System.Drawing.Size(157, 46)
        Me.TxtComments.TabIndex = 4
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(207, 14)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 18)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Comentarios:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(499, 13)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 18)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "SO#:"
        '
        'TxtReferenceOrderNumber
        '
        Me.TxtReferenceOrderNumber.Location = New System.Drawing.Point(283, 63)
        Me.TxtReferenceOrderNumber.Name = "TxtReferenceOrderNumber"
        Me.TxtReferenceOrderNumber.Size = New System.Drawing.Size(157, 20)
        Me.TxtReferenceOrderNumber.TabIndex = 5
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(215, 66)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 18)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Referencia:"
        '
        'TxtDateCreated
        '
        Me.TxtDateCreated.Location = New System.Drawing.Point(537, 36)
        Me.TxtDateCreated.Name = "TxtDateCreated"
        Me.TxtDateCreated.ReadOnly = True
        Me.TxtDateCreated.Size = New System.Drawing.Size(121, 20)
        Me.TxtDateCreated.TabIndex = 7
        '
        'TxtSaleOrderId
        '
        Me.TxtSaleOrderId.Location = New System.Drawing.Point(537, 10)
        Me.TxtSaleOrderId.Name = "TxtSaleOrderId"
        Me.TxtSaleOrderId.ReadOnly = True
        Me.TxtSaleOrderId.Size = New System.Drawing.Size(121, 20)
        Me.TxtSaleOrderId.TabIndex = 6
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(446, 39)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(84, 18)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Fecha Creación:"
        '
        'CBSaleOrderType_id
        '
        Me.CBSaleOrderType_id.DropDownAnimationEnabled = True
        Me.CBSaleOrderType_id.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBSaleOrderType_id.Location = New System.Drawing.Point(55, 10)
        Me.CBSaleOrderType_id.Name = "CBSaleOrderType_id"
        Me.CBSaleOrderType_id.Size = New System.Drawing.Size(121, 20)
        Me.CBSaleOrderType_id.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(18, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 18)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Tipo:"
        '
        'CBCarrier_id
        '
        Me.CBCarrier_id.DropDownAnimationEnabled = True
        Me.CBCarrier_id.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBCarrier_id.Location = New System.Drawing.Point(55, 62)
        Me.CBCarrier_id.Name = "CBCarrier_id"
        Me.CBCarrier_id.Size = New System.Drawing.Size(121, 20)
        Me.CBCarrier_id.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Envío:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TxtSearchSellerSku)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.CBSupplier_id)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(0, 159)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox2.Size = New System.Drawing.Size(1109, 39)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'TxtSearchSellerSku
        '
        Me.TxtSearchSellerSku.Location = New System.Drawing.Point(288, 12)
        Me.TxtSearchSellerSku.Name = "TxtSearchSellerSku"
        Me.TxtSearchSellerSku.Size = New System.Drawing.Size(151, 20)
        Me.TxtSearchSellerSku.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(227, 15)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 18)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "SellerSku:"
        '
        'CBSupplier_id
        '
        Me.CBSupplier_id.DropDownAnimationEnabled = True
        Me.CBSupplier_id.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBSupplier_id.Location = New System.Drawing.Point(76, 13)
        Me.CBSupplier_id.Name = "CBSupplier_id"
        Me.CBSupplier_id.Size = New System.Drawing.Size(121, 20)
        Me.CBSupplier_id.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(9, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 18)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Proveedor:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DataGridView1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 198)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox3.Size = New System.Drawing.Size(1109, 249)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "0 Items"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(1, 18)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1107, 230)
        Me.DataGridView1.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TotalC3CostLbl)
        Me.GroupBox4.Controls.Add(Me.SourceLBL)
        Me.GroupBox4.Controls.Add(Me.TotalCostTaxIncLBL)
        Me.GroupBox4.Controls.Add(Me.LblLoadComplete)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox4.Location = New System.Drawing.Point(0, 447)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(1)
        Me.GroupBox4.Size = New System.Drawing.Size(1109, 38)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'SourceLBL
        '
        Me.SourceLBL.Location = New System.Drawing.Point(168, 14)
        Me.SourceLBL.Name = "SourceLBL"
        Me.SourceLBL.Size = New System.Drawing.Size(12, 18)
        Me.SourceLBL.TabIndex = 27
        Me.SourceLBL.Text = "1"
        '
        'TotalCostTaxIncLBL
        '
        Me.TotalCostTaxIncLBL.Location = New System.Drawing.Point(149, 14)
        Me.TotalCostTaxIncLBL.Name = "TotalCostTaxIncLBL"
        Me.TotalCostTaxIncLBL.Size = New System.Drawing.Size(12, 18)
        Me.TotalCostTaxIncLBL.TabIndex = 25
        Me.TotalCostTaxIncLBL.Text = "0"
        '
        'LblLoadComplete
        '
        Me.LblLoadComplete.Location = New System.Drawing.Point(130, 14)
        Me.LblLoadComplete.Name = "LblLoadComplete"
        Me.LblLoadComplete.Size = New System.Drawing.Size(12, 18)
        Me.LblLoadComplete.TabIndex = 24
        Me.LblLoadComplete.Text = "0"
        Me.LblLoadComplete.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(22, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Cancelar"
        '
        'TotalC3CostLbl
        '
        Me.TotalC3CostLbl.Location = New System.Drawing.Point(186, 16)
        Me.TotalC3CostLbl.Name = "TotalC3CostLbl"
        Me.TotalC3CostLbl.Size = New System.Drawing.Size(12, 18)
        Me.TotalC3CostLbl.TabIndex = 26
        Me.TotalC3CostLbl.Text = "0"
        '
        'SaleOrderFormfrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1109, 485)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SaleOrderFormfrm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Ordenes de Venta"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.TxtExtendedPrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBCustomer_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtReferenceOrderNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtDateCreated, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSaleOrderId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBSaleOrderType_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBCarrier_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TxtSearchSellerSku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBSupplier_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.SourceLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalCostTaxIncLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblLoadComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalC3CostLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CBSaleOrderType_id As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CBCarrier_id As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CBSupplier_id As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents TxtDateCreated As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TxtSaleOrderId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label15 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtReferenceOrderNumber As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label18 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtComments As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label21 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label19 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TextBox11 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label20 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CBCustomer_id As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblLoadComplete As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtExtendedPrice As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label14 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSearchSellerSku As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TotalCostTaxIncLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SourceLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TotalC3CostLbl As Telerik.WinControls.UI.RadLabel
End Class
