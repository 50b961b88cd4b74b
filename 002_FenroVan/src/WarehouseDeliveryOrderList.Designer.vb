Partial Class WarehouseDeliveryOrderList
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WarehouseDeliveryOrderList))
        Me.PrintPickticketLabel = New System.Drawing.Printing.PrintDocument()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New Telerik.WinControls.UI.RadButton()
        Me.ActionMerchantCB = New System.Windows.Forms.ComboBox()
        Me.LinkUnselectAll = New System.Windows.Forms.LinkLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.LinkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CarrierListLB = New System.Windows.Forms.ComboBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.chb_FilterByDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.ChannelStatusLB = New System.Windows.Forms.ListBox()
        Me.StatusIdLB = New System.Windows.Forms.ListBox()
        Me.SupplierIdLB = New System.Windows.Forms.ListBox()
        Me.CustomerIdLB = New System.Windows.Forms.ListBox()
        Me.isCartCHK = New Telerik.WinControls.UI.RadRadioButton()
        Me.isKitCHK = New Telerik.WinControls.UI.RadRadioButton()
        Me.InventoryAllRB = New Telerik.WinControls.UI.RadRadioButton()
        Me.OrderTypeCB = New System.Windows.Forms.ComboBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Inventory0RB = New Telerik.WinControls.UI.RadRadioButton()
        Me.Inventory1RB = New Telerik.WinControls.UI.RadRadioButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.LoadFlagLbl = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.SearchTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isCartCHK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isKitCHK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InventoryAllRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inventory0RB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Inventory1RB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoadFlagLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintPickticketLabel
        '
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 136)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1120, 286)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.DisplayedCells
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 20)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1114, 263)
        Me.DataGridView1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1120, 136)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button5)
        Me.GroupBox5.Controls.Add(Me.ActionMerchantCB)
        Me.GroupBox5.Controls.Add(Me.LinkUnselectAll)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.LinkSelectAll)
        Me.GroupBox5.Location = New System.Drawing.Point(900, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(214, 118)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Acciones Merchant"
        '
        'Button5
        '
        Me.Button5.ImageAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.Button5.Location = New System.Drawing.Point(48, 77)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(51, 23)
        Me.Button5.TabIndex = 17
        Me.Button5.Text = "Exportar"
        '
        'ActionMerchantCB
        '
        Me.ActionMerchantCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ActionMerchantCB.FormattingEnabled = True
        Me.ActionMerchantCB.Items.AddRange(New Object() {"Pendiente", "Surtido", "-------", "Dropshipping", "ReenvioDrop", "DropBrilanex-CrearOC", "DropBrilanex-Reenvio", "-------", "Garantia", "DescargarGuia", "-------", "CrearOC", "-------", "Cancelar", "Entregado", "Enviado", "ActualizaEstatusMkp", "-------", "Asignar ==> ALMEX", "Asignar ==> VALLEJO", "Asignar ==> SEVILLA"})
        Me.ActionMerchantCB.Location = New System.Drawing.Point(6, 22)
        Me.ActionMerchantCB.Name = "ActionMerchantCB"
        Me.ActionMerchantCB.Size = New System.Drawing.Size(146, 21)
        Me.ActionMerchantCB.TabIndex = 4
        '
        'LinkUnselectAll
        '
        Me.LinkUnselectAll.AutoSize = True
        Me.LinkUnselectAll.Location = New System.Drawing.Point(94, 52)
        Me.LinkUnselectAll.Name = "LinkUnselectAll"
        Me.LinkUnselectAll.Size = New System.Drawing.Size(58, 17)
        Me.LinkUnselectAll.TabIndex = 14
        Me.LinkUnselectAll.TabStop = True
        Me.LinkUnselectAll.Text = "Ninguno"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(158, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(51, 23)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Aplicar"
        '
        'LinkSelectAll
        '
        Me.LinkSelectAll.AutoSize = True
        Me.LinkSelectAll.Location = New System.Drawing.Point(6, 52)
        Me.LinkSelectAll.Name = "LinkSelectAll"
        Me.LinkSelectAll.Size = New System.Drawing.Size(44, 17)
        Me.LinkSelectAll.TabIndex = 13
        Me.LinkSelectAll.TabStop = True
        Me.LinkSelectAll.Text = "Todos"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CarrierListLB)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.chb_FilterByDate)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.ChannelStatusLB)
        Me.GroupBox3.Controls.Add(Me.StatusIdLB)
        Me.GroupBox3.Controls.Add(Me.SupplierIdLB)
        Me.GroupBox3.Controls.Add(Me.CustomerIdLB)
        Me.GroupBox3.Controls.Add(Me.isCartCHK)
        Me.GroupBox3.Controls.Add(Me.isKitCHK)
        Me.GroupBox3.Controls.Add(Me.InventoryAllRB)
        Me.GroupBox3.Controls.Add(Me.OrderTypeCB)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Inventory0RB)
        Me.GroupBox3.Controls.Add(Me.Inventory1RB)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.LoadFlagLbl)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.SearchTxt)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(888, 118)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Busqueda"
        '
        'CarrierListLB
        '
        Me.CarrierListLB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CarrierListLB.FormattingEnabled = True
        Me.CarrierListLB.Location = New System.Drawing.Point(74, 76)
        Me.CarrierListLB.Name = "CarrierListLB"
        Me.CarrierListLB.Size = New System.Drawing.Size(108, 21)
        Me.CarrierListLB.TabIndex = 39
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(7, 79)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 18)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Paqueteria:"
        '
        'chb_FilterByDate
        '
        Me.chb_FilterByDate.Location = New System.Drawing.Point(643, 19)
        Me.chb_FilterByDate.Name = "chb_FilterByDate"
        Me.chb_FilterByDate.Size = New System.Drawing.Size(54, 18)
        Me.chb_FilterByDate.TabIndex = 32
        Me.chb_FilterByDate.Text = "Desde:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(704, 45)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker2.TabIndex = 31
        Me.DateTimePicker2.Value = New Date(2018, 2, 12, 13, 58, 14, 0)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(660, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 18)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Hasta:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(704, 19)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker1.TabIndex = 28
        Me.DateTimePicker1.Value = New Date(2018, 2, 12, 0, 0, 0, 0)
        '
        'ChannelStatusLB
        '
        Me.ChannelStatusLB.FormattingEnabled = True
        Me.ChannelStatusLB.Location = New System.Drawing.Point(526, 31)
        Me.ChannelStatusLB.Name = "ChannelStatusLB"
        Me.ChannelStatusLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ChannelStatusLB.Size = New System.Drawing.Size(104, 69)
        Me.ChannelStatusLB.TabIndex = 27
        '
        'StatusIdLB
        '
        Me.StatusIdLB.FormattingEnabled = True
        Me.StatusIdLB.Location = New System.Drawing.Point(416, 31)
        Me.StatusIdLB.Name = "StatusIdLB"
        Me.StatusIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.StatusIdLB.Size = New System.Drawing.Size(104, 69)
        Me.StatusIdLB.TabIndex = 26
        '
        'SupplierIdLB
        '
        Me.SupplierIdLB.FormattingEnabled = True
        Me.SupplierIdLB.Location = New System.Drawing.Point(196, 30)
        Me.SupplierIdLB.Name = "SupplierIdLB"
        Me.SupplierIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SupplierIdLB.Size = New System.Drawing.Size(104, 69)
        Me.SupplierIdLB.TabIndex = 25
        '
        'CustomerIdLB
        '
        Me.CustomerIdLB.FormattingEnabled = True
        Me.CustomerIdLB.Location = New System.Drawing.Point(306, 31)
        Me.CustomerIdLB.Name = "CustomerIdLB"
        Me.CustomerIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.CustomerIdLB.Size = New System.Drawing.Size(104, 69)
        Me.CustomerIdLB.TabIndex = 24
        '
        'isCartCHK
        '
        Me.isCartCHK.Location = New System.Drawing.Point(796, 92)
        Me.isCartCHK.Name = "isCartCHK"
        Me.isCartCHK.Size = New System.Drawing.Size(59, 18)
        Me.isCartCHK.TabIndex = 23
        Me.isCartCHK.Text = "Carritos"
        '
        'isKitCHK
        '
        Me.isKitCHK.Location = New System.Drawing.Point(796, 75)
        Me.isKitCHK.Name = "isKitCHK"
        Me.isKitCHK.Size = New System.Drawing.Size(38, 18)
        Me.isKitCHK.TabIndex = 22
        Me.isKitCHK.Text = "Kits"
        '
        'InventoryAllRB
        '
        Me.InventoryAllRB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InventoryAllRB.Location = New System.Drawing.Point(636, 75)
        Me.InventoryAllRB.Name = "InventoryAllRB"
        Me.InventoryAllRB.Size = New System.Drawing.Size(51, 18)
        Me.InventoryAllRB.TabIndex = 19
        Me.InventoryAllRB.Text = "Todos"
        Me.InventoryAllRB.ToggleState = Telerik.WinControls.Enumerations.ToggleState.[On]
        '
        'OrderTypeCB
        '
        Me.OrderTypeCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OrderTypeCB.FormattingEnabled = True
        Me.OrderTypeCB.Location = New System.Drawing.Point(72, 49)
        Me.OrderTypeCB.Name = "OrderTypeCB"
        Me.OrderTypeCB.Size = New System.Drawing.Size(108, 21)
        Me.OrderTypeCB.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(35, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 18)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Tipo:"
        '
        'Inventory0RB
        '
        Me.Inventory0RB.Location = New System.Drawing.Point(700, 92)
        Me.Inventory0RB.Name = "Inventory0RB"
        Me.Inventory0RB.Size = New System.Drawing.Size(89, 18)
        Me.Inventory0RB.TabIndex = 18
        Me.Inventory0RB.Text = "Sin Inventario"
        '
        'Inventory1RB
        '
        Me.Inventory1RB.Location = New System.Drawing.Point(700, 75)
        Me.Inventory1RB.Name = "Inventory1RB"
        Me.Inventory1RB.Size = New System.Drawing.Size(93, 18)
        Me.Inventory1RB.TabIndex = 17
        Me.Inventory1RB.Text = "Con Inventario"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(523, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 18)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Estatus MKP:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(413, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Estatus Merch:"
        '
        'LoadFlagLbl
        '
        Me.LoadFlagLbl.Location = New System.Drawing.Point(6, 44)
        Me.LoadFlagLbl.Name = "LoadFlagLbl"
        Me.LoadFlagLbl.Size = New System.Drawing.Size(12, 18)
        Me.LoadFlagLbl.TabIndex = 10
        Me.LoadFlagLbl.Text = "0"
        Me.LoadFlagLbl.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Buscar:"
        '
        'SearchTxt
        '
        Me.SearchTxt.Location = New System.Drawing.Point(72, 23)
        Me.SearchTxt.Name = "SearchTxt"
        Me.SearchTxt.Size = New System.Drawing.Size(108, 20)
        Me.SearchTxt.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.if_Find_132785
        Me.Button3.Location = New System.Drawing.Point(807, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 21)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Buscar"
        Me.Button3.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(194, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Proveedor:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(303, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Cliente:"
        '
        'WarehouseDeliveryOrderList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1120, 422)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WarehouseDeliveryOrderList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Salidas"
        Me.ThemeName = "Fluent"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isCartCHK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isKitCHK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InventoryAllRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inventory0RB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Inventory1RB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoadFlagLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintPickticketLabel As System.Drawing.Printing.PrintDocument
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Button5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ActionMerchantCB As ComboBox
    Friend WithEvents LinkUnselectAll As LinkLabel
End Class
