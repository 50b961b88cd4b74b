<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehousePurchaseOrderForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PurchaseOrderIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.PurchaseOrderIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.SupplierNameLbl = New Telerik.WinControls.UI.RadLabel()
        Me.SupplierNameTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.QuantityRecLbl = New Telerik.WinControls.UI.RadLabel()
        Me.QuantityRecTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.InvoiceNbrLbl = New Telerik.WinControls.UI.RadLabel()
        Me.InvoiceNbrTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.InvoiceAmountLbl = New Telerik.WinControls.UI.RadLabel()
        Me.InvoiceAmountTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.LocationLBL = New Telerik.WinControls.UI.RadLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ContainerLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ContainerTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.CarrierLbl = New Telerik.WinControls.UI.RadLabel()
        Me.CarrierTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PurchaseOrderIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurchaseOrderIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierNameLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierNameTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.QuantityRecLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityRecTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceNbrLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceNbrTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceAmountLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceAmountTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocationLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.ContainerLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContainerTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarrierLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarrierTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PurchaseOrderIdLbl)
        Me.GroupBox1.Controls.Add(Me.PurchaseOrderIdTXT)
        Me.GroupBox1.Controls.Add(Me.SupplierNameLbl)
        Me.GroupBox1.Controls.Add(Me.SupplierNameTXT)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(900, 45)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PurchaseOrderIdLbl
        '
        Me.PurchaseOrderIdLbl.Location = New System.Drawing.Point(6, 16)
        Me.PurchaseOrderIdLbl.Name = "PurchaseOrderIdLbl"
        Me.PurchaseOrderIdLbl.Size = New System.Drawing.Size(26, 18)
        Me.PurchaseOrderIdLbl.TabIndex = 1
        Me.PurchaseOrderIdLbl.Text = "OC:"
        '
        'PurchaseOrderIdTXT
        '
        Me.PurchaseOrderIdTXT.ReadOnly = True
        Me.PurchaseOrderIdTXT.Location = New System.Drawing.Point(34, 14)
        Me.PurchaseOrderIdTXT.Name = "PurchaseOrderIdTXT"
        Me.PurchaseOrderIdTXT.Size = New System.Drawing.Size(60, 20)
        Me.PurchaseOrderIdTXT.TabIndex = 2
        '
        'SupplierNameLbl
        '
        Me.SupplierNameLbl.Location = New System.Drawing.Point(106, 16)
        Me.SupplierNameLbl.Name = "SupplierNameLbl"
        Me.SupplierNameLbl.Size = New System.Drawing.Size(68, 18)
        Me.SupplierNameLbl.TabIndex = 3
        Me.SupplierNameLbl.Text = "Proveedor:"
        '
        'SupplierNameTXT
        '
        Me.SupplierNameTXT.ReadOnly = True
        Me.SupplierNameTXT.Location = New System.Drawing.Point(176, 14)
        Me.SupplierNameTXT.Name = "SupplierNameTXT"
        Me.SupplierNameTXT.Size = New System.Drawing.Size(250, 20)
        Me.SupplierNameTXT.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.QuantityRecLbl)
        Me.GroupBox3.Controls.Add(Me.QuantityRecTXT)
        Me.GroupBox3.Controls.Add(Me.InvoiceNbrLbl)
        Me.GroupBox3.Controls.Add(Me.InvoiceNbrTXT)
        Me.GroupBox3.Controls.Add(Me.InvoiceAmountLbl)
        Me.GroupBox3.Controls.Add(Me.InvoiceAmountTXT)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.LocationLBL)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(900, 50)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Recepcion"
        '
        'QuantityRecLbl
        '
        Me.QuantityRecLbl.Location = New System.Drawing.Point(6, 20)
        Me.QuantityRecLbl.Name = "QuantityRecLbl"
        Me.QuantityRecLbl.Size = New System.Drawing.Size(116, 18)
        Me.QuantityRecLbl.TabIndex = 6
        Me.QuantityRecLbl.Text = "Cantidad recibida:"
        '
        'QuantityRecTXT
        '
        Me.QuantityRecTXT.Location = New System.Drawing.Point(124, 18)
        Me.QuantityRecTXT.Name = "QuantityRecTXT"
        Me.QuantityRecTXT.Size = New System.Drawing.Size(50, 20)
        Me.QuantityRecTXT.TabIndex = 7
        '
        'InvoiceNbrLbl
        '
        Me.InvoiceNbrLbl.Location = New System.Drawing.Point(186, 20)
        Me.InvoiceNbrLbl.Name = "InvoiceNbrLbl"
        Me.InvoiceNbrLbl.Size = New System.Drawing.Size(56, 18)
        Me.InvoiceNbrLbl.TabIndex = 8
        Me.InvoiceNbrLbl.Text = "Factura:"
        '
        'InvoiceNbrTXT
        '
        Me.InvoiceNbrTXT.Location = New System.Drawing.Point(244, 18)
        Me.InvoiceNbrTXT.Name = "InvoiceNbrTXT"
        Me.InvoiceNbrTXT.Size = New System.Drawing.Size(90, 20)
        Me.InvoiceNbrTXT.TabIndex = 9
        '
        'InvoiceAmountLbl
        '
        Me.InvoiceAmountLbl.Location = New System.Drawing.Point(346, 20)
        Me.InvoiceAmountLbl.Name = "InvoiceAmountLbl"
        Me.InvoiceAmountLbl.Size = New System.Drawing.Size(56, 18)
        Me.InvoiceAmountLbl.TabIndex = 10
        Me.InvoiceAmountLbl.Text = "Importe:"
        '
        'InvoiceAmountTXT
        '
        Me.InvoiceAmountTXT.Location = New System.Drawing.Point(404, 18)
        Me.InvoiceAmountTXT.Name = "InvoiceAmountTXT"
        Me.InvoiceAmountTXT.Size = New System.Drawing.Size(70, 20)
        Me.InvoiceAmountTXT.TabIndex = 11
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(486, 18)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Ubicacion"
        '
        'LocationLBL
        '
        Me.LocationLBL.Location = New System.Drawing.Point(578, 18)
        Me.LocationLBL.Name = "LocationLBL"
        Me.LocationLBL.Size = New System.Drawing.Size(150, 20)
        Me.LocationLBL.TabIndex = 13
        Me.LocationLBL.Text = ""
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(740, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Recibir"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ContainerLbl)
        Me.GroupBox4.Controls.Add(Me.ContainerTXT)
        Me.GroupBox4.Controls.Add(Me.CarrierLbl)
        Me.GroupBox4.Controls.Add(Me.CarrierTXT)
        Me.GroupBox4.Controls.Add(Me.Button3)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(900, 50)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "CTI CargoWise"
        '
        'ContainerLbl
        '
        Me.ContainerLbl.Location = New System.Drawing.Point(6, 20)
        Me.ContainerLbl.Name = "ContainerLbl"
        Me.ContainerLbl.Size = New System.Drawing.Size(74, 18)
        Me.ContainerLbl.TabIndex = 16
        Me.ContainerLbl.Text = "Contenedor:"
        '
        'ContainerTXT
        '
        Me.ContainerTXT.Location = New System.Drawing.Point(82, 18)
        Me.ContainerTXT.Name = "ContainerTXT"
        Me.ContainerTXT.Size = New System.Drawing.Size(120, 20)
        Me.ContainerTXT.TabIndex = 17
        '
        'CarrierLbl
        '
        Me.CarrierLbl.Location = New System.Drawing.Point(214, 20)
        Me.CarrierLbl.Name = "CarrierLbl"
        Me.CarrierLbl.Size = New System.Drawing.Size(92, 18)
        Me.CarrierLbl.TabIndex = 18
        Me.CarrierLbl.Text = "Transportista:"
        '
        'CarrierTXT
        '
        Me.CarrierTXT.Location = New System.Drawing.Point(308, 18)
        Me.CarrierTXT.Name = "CarrierTXT"
        Me.CarrierTXT.Size = New System.Drawing.Size(120, 20)
        Me.CarrierTXT.TabIndex = 19
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(440, 18)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(90, 23)
        Me.Button3.TabIndex = 20
        Me.Button3.Text = "Enviar a CTI"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(900, 255)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(894, 236)
        Me.DataGridView1.TabIndex = 22
        '
        'WarehousePurchaseOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 400)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "WarehousePurchaseOrderForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Recepcion OC"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PurchaseOrderIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurchaseOrderIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierNameLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierNameTXT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.QuantityRecLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityRecTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceNbrLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceNbrTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceAmountLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceAmountTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocationLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.ContainerLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContainerTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarrierLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarrierTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PurchaseOrderIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PurchaseOrderIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SupplierNameLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SupplierNameTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents QuantityRecLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QuantityRecTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents InvoiceNbrLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents InvoiceNbrTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents InvoiceAmountLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents InvoiceAmountTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LocationLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ContainerLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ContainerTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CarrierLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CarrierTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
