<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehousePickingProductSelection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WarehousePickingProductSelection))
        Me.LblLoadComplete = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSearchSellerSku = New Telerik.WinControls.UI.RadTextBox()
        Me.Label23 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtSearchProductName = New Telerik.WinControls.UI.RadTextBox()
        Me.Label13 = New Telerik.WinControls.UI.RadLabel()
        Me.CBSupplier_id = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.LblLoadComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSearchSellerSku, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSearchProductName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBSupplier_id, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblLoadComplete
        '
        Me.LblLoadComplete.Location = New System.Drawing.Point(18, 30)
        Me.LblLoadComplete.Name = "LblLoadComplete"
        Me.LblLoadComplete.Size = New System.Drawing.Size(12, 18)
        Me.LblLoadComplete.TabIndex = 25
        Me.LblLoadComplete.Text = "0"
        '
        'TxtSearchSellerSku
        '
        Me.TxtSearchSellerSku.Location = New System.Drawing.Point(83, 46)
        Me.TxtSearchSellerSku.Name = "TxtSearchSellerSku"
        Me.TxtSearchSellerSku.Size = New System.Drawing.Size(227, 20)
        Me.TxtSearchSellerSku.TabIndex = 24
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(22, 49)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(54, 18)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "SellerSku:"
        '
        'TxtSearchProductName
        '
        Me.TxtSearchProductName.Location = New System.Drawing.Point(83, 72)
        Me.TxtSearchProductName.Name = "TxtSearchProductName"
        Me.TxtSearchProductName.Size = New System.Drawing.Size(227, 20)
        Me.TxtSearchProductName.TabIndex = 21
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 18)
        Me.Label13.TabIndex = 22
        Me.Label13.Text = "Producto:"
        '
        'CBSupplier_id
        '
        Me.CBSupplier_id.DropDownAnimationEnabled = True
        Me.CBSupplier_id.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBSupplier_id.Location = New System.Drawing.Point(83, 14)
        Me.CBSupplier_id.Name = "CBSupplier_id"
        Me.CBSupplier_id.Size = New System.Drawing.Size(227, 20)
        Me.CBSupplier_id.TabIndex = 19
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(18, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 18)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Proveedor:"
        '
        'WarehousePickingProductSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(329, 107)
        Me.Controls.Add(Me.LblLoadComplete)
        Me.Controls.Add(Me.TxtSearchSellerSku)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TxtSearchProductName)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CBSupplier_id)
        Me.Controls.Add(Me.Label12)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WarehousePickingProductSelection"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Surtido - Selector Producto"
        Me.ThemeName = "Fluent"
        CType(Me.LblLoadComplete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSearchSellerSku, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSearchProductName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBSupplier_id, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblLoadComplete As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSearchSellerSku As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label23 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSearchProductName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label13 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CBSupplier_id As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
End Class
