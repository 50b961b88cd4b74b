<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehousePickingForm
    Inherits Telerik.WinControls.UI.RadForm

    'Form sobrescribe a Dispose para limpiar la lista de componentes.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.BatchLbl = New Telerik.WinControls.UI.RadLabel()
        Me.BtnSelectProduct = New Telerik.WinControls.UI.RadButton()
        Me.ScannedProductIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BatchLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSelectProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScannedProductIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 14)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(50, 18)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "Batch"
        '
        'BatchLbl
        '
        Me.BatchLbl.Location = New System.Drawing.Point(70, 14)
        Me.BatchLbl.Name = "BatchLbl"
        Me.BatchLbl.Size = New System.Drawing.Size(120, 18)
        Me.BatchLbl.TabIndex = 1
        Me.BatchLbl.Text = ""
        '
        'BtnSelectProduct
        '
        Me.BtnSelectProduct.Location = New System.Drawing.Point(200, 10)
        Me.BtnSelectProduct.Name = "BtnSelectProduct"
        Me.BtnSelectProduct.Size = New System.Drawing.Size(90, 24)
        Me.BtnSelectProduct.TabIndex = 2
        Me.BtnSelectProduct.Text = "Producto"
        '
        'ScannedProductIdLbl
        '
        Me.ScannedProductIdLbl.Location = New System.Drawing.Point(300, 14)
        Me.ScannedProductIdLbl.Name = "ScannedProductIdLbl"
        Me.ScannedProductIdLbl.Size = New System.Drawing.Size(60, 18)
        Me.ScannedProductIdLbl.TabIndex = 3
        Me.ScannedProductIdLbl.Text = "0"
        '
        'ProductNameTxt
        '
        Me.ProductNameTxt.Location = New System.Drawing.Point(365, 12)
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.ProductNameTxt.ReadOnly = True
        Me.ProductNameTxt.Size = New System.Drawing.Size(223, 20)
        Me.ProductNameTxt.TabIndex = 4
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 44)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(576, 344)
        Me.DataGridView1.TabIndex = 5
        '
        'WarehousePickingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.ProductNameTxt)
        Me.Controls.Add(Me.ScannedProductIdLbl)
        Me.Controls.Add(Me.BtnSelectProduct)
        Me.Controls.Add(Me.BatchLbl)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "WarehousePickingForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Picking"
        Me.ThemeName = "Fluent"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BatchLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSelectProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScannedProductIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BatchLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BtnSelectProduct As Telerik.WinControls.UI.RadButton
    Friend WithEvents ScannedProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
