<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseBinTransfer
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
        Me.BtnSelectProduct = New Telerik.WinControls.UI.RadButton()
        Me.ProductIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ProductNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.SourceLocationCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.TargetLocationCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnTransfer = New Telerik.WinControls.UI.RadButton()
        CType(Me.BtnSelectProduct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SourceLocationCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TargetLocationCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSelectProduct
        '
        Me.BtnSelectProduct.Location = New System.Drawing.Point(12, 10)
        Me.BtnSelectProduct.Name = "BtnSelectProduct"
        Me.BtnSelectProduct.Size = New System.Drawing.Size(90, 24)
        Me.BtnSelectProduct.TabIndex = 0
        Me.BtnSelectProduct.Text = "Producto"
        '
        'ProductIdLbl
        '
        Me.ProductIdLbl.Location = New System.Drawing.Point(110, 14)
        Me.ProductIdLbl.Name = "ProductIdLbl"
        Me.ProductIdLbl.Size = New System.Drawing.Size(60, 18)
        Me.ProductIdLbl.TabIndex = 1
        Me.ProductIdLbl.Text = "0"
        '
        'ProductNameTxt
        '
        Me.ProductNameTxt.Location = New System.Drawing.Point(175, 12)
        Me.ProductNameTxt.Name = "ProductNameTxt"
        Me.ProductNameTxt.ReadOnly = True
        Me.ProductNameTxt.Size = New System.Drawing.Size(285, 20)
        Me.ProductNameTxt.TabIndex = 2
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 44)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel1.TabIndex = 3
        Me.RadLabel1.Text = "Origen"
        '
        'SourceLocationCB
        '
        Me.SourceLocationCB.DropDownAnimationEnabled = True
        Me.SourceLocationCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.SourceLocationCB.Location = New System.Drawing.Point(110, 42)
        Me.SourceLocationCB.Name = "SourceLocationCB"
        Me.SourceLocationCB.Size = New System.Drawing.Size(350, 20)
        Me.SourceLocationCB.TabIndex = 4
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(12, 72)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel2.TabIndex = 5
        Me.RadLabel2.Text = "Destino"
        '
        'TargetLocationCB
        '
        Me.TargetLocationCB.DropDownAnimationEnabled = True
        Me.TargetLocationCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.TargetLocationCB.Location = New System.Drawing.Point(110, 70)
        Me.TargetLocationCB.Name = "TargetLocationCB"
        Me.TargetLocationCB.Size = New System.Drawing.Size(350, 20)
        Me.TargetLocationCB.TabIndex = 6
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(12, 100)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel3.TabIndex = 7
        Me.RadLabel3.Text = "Cantidad"
        '
        'QuantityTxt
        '
        Me.QuantityTxt.Location = New System.Drawing.Point(110, 98)
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.QuantityTxt.ReadOnly = True
        Me.QuantityTxt.Size = New System.Drawing.Size(100, 20)
        Me.QuantityTxt.TabIndex = 8
        '
        'BtnTransfer
        '
        Me.BtnTransfer.Location = New System.Drawing.Point(110, 130)
        Me.BtnTransfer.Name = "BtnTransfer"
        Me.BtnTransfer.Size = New System.Drawing.Size(110, 24)
        Me.BtnTransfer.TabIndex = 9
        Me.BtnTransfer.Text = "Transferir"
        '
        'WarehouseBinTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(480, 168)
        Me.Controls.Add(Me.BtnTransfer)
        Me.Controls.Add(Me.QuantityTxt)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.TargetLocationCB)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.SourceLocationCB)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.ProductNameTxt)
        Me.Controls.Add(Me.ProductIdLbl)
        Me.Controls.Add(Me.BtnSelectProduct)
        Me.Name = "WarehouseBinTransfer"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Bin Transfer"
        Me.ThemeName = "Fluent"
        CType(Me.BtnSelectProduct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductNameTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SourceLocationCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TargetLocationCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnTransfer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSelectProduct As Telerik.WinControls.UI.RadButton
    Friend WithEvents ProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SourceLocationCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TargetLocationCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnTransfer As Telerik.WinControls.UI.RadButton
End Class
