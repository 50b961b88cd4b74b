<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BitacoraVentasBalance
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
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem11 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem12 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem13 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem14 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem15 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem16 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem17 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BitacoraVentasBalance))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ActionMerchantCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button5 = New Telerik.WinControls.UI.RadButton()
        Me.LinkUnselectAll = New System.Windows.Forms.LinkLabel()
        Me.LinkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.ChannelStatusLB = New Telerik.WinControls.UI.RadListControl()
        Me.StatusIdLB = New Telerik.WinControls.UI.RadListControl()
        Me.SupplierIdLB = New Telerik.WinControls.UI.RadListControl()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.TXTTotalAmount = New Telerik.WinControls.UI.RadTextBox()
        Me.CustomerIdLB = New Telerik.WinControls.UI.RadListControl()
        Me.chb_FilterByDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.OrderTypeCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.LoadFlagLbl = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.SearchTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.ActionMerchantCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelStatusLB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusIdLB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierIdLB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTTotalAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerIdLB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderTypeCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LoadFlagLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1120, 290)
        Me.GroupBox2.TabIndex = 15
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
        Me.DataGridView1.Size = New System.Drawing.Size(1114, 267)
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
        Me.GroupBox1.Size = New System.Drawing.Size(1120, 132)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.ActionMerchantCB)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Controls.Add(Me.Button5)
        Me.GroupBox5.Controls.Add(Me.LinkUnselectAll)
        Me.GroupBox5.Controls.Add(Me.LinkSelectAll)
        Me.GroupBox5.Location = New System.Drawing.Point(940, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(168, 114)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Acciones"
        '
        'ActionMerchantCB
        '
        Me.ActionMerchantCB.DropDownAnimationEnabled = True
        Me.ActionMerchantCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Pendiente"
        RadListDataItem2.Text = "Surtido"
        RadListDataItem3.Text = "-------"
        RadListDataItem4.Text = "Dropshipping"
        RadListDataItem5.Text = "ReenvioDrop"
        RadListDataItem6.Text = "DropBrilanex-CrearOC"
        RadListDataItem7.Text = "DropBrilanex-Reenvio"
        RadListDataItem8.Text = "-------"
        RadListDataItem9.Text = "Garantia"
        RadListDataItem10.Text = "DescargarGuia"
        RadListDataItem11.Text = "-------"
        RadListDataItem12.Text = "CrearOC"
        RadListDataItem13.Text = "-------"
        RadListDataItem14.Text = "Cancelar"
        RadListDataItem15.Text = "Entregado"
        RadListDataItem16.Text = "Enviado"
        RadListDataItem17.Text = "ActualizaEstatusMkp"
        RadListDataItem18.Text = "-------"
        RadListDataItem19.Text = "Asignar ==> ALMEX"
        RadListDataItem20.Text = "Asignar ==> VALLEJO"
        RadListDataItem21.Text = "Asignar ==> SEVILLA"
        Me.ActionMerchantCB.Items.Add(RadListDataItem1)
        Me.ActionMerchantCB.Items.Add(RadListDataItem2)
        Me.ActionMerchantCB.Items.Add(RadListDataItem3)
        Me.ActionMerchantCB.Items.Add(RadListDataItem4)
        Me.ActionMerchantCB.Items.Add(RadListDataItem5)
        Me.ActionMerchantCB.Items.Add(RadListDataItem6)
        Me.ActionMerchantCB.Items.Add(RadListDataItem7)
        Me.ActionMerchantCB.Items.Add(RadListDataItem8)
        Me.ActionMerchantCB.Items.Add(RadListDataItem9)
        Me.ActionMerchantCB.Items.Add(RadListDataItem10)
        Me.ActionMerchantCB.Items.Add(RadListDataItem11)
        Me.ActionMerchantCB.Items.Add(RadListDataItem12)
        Me.ActionMerchantCB.Items.Add(RadListDataItem13)
        Me.ActionMerchantCB.Items.Add(RadListDataItem14)
        Me.ActionMerchantCB.Items.Add(RadListDataItem15)
        Me.ActionMerchantCB.Items.Add(RadListDataItem16)
        Me.ActionMerchantCB.Items.Add(RadListDataItem17)
        Me.ActionMerchantCB.Items.Add(RadListDataItem18)
        Me.ActionMerchantCB.Items.Add(RadListDataItem19)
        Me.ActionMerchantCB.Items.Add(RadListDataItem20)
        Me.ActionMerchantCB.Items.Add(RadListDataItem21)
        Me.ActionMerchantCB.Location = New System.Drawing.Point(6, 22)
        Me.ActionMerchantCB.Name = "ActionMerchantCB"
        Me.ActionMerchantCB.Size = New System.Drawing.Size(99, 20)
        Me.ActionMerchantCB.TabIndex = 19
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(111, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(51, 23)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "Aplicar"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(44, 80)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 17
        Me.Button5.Text = "Exportar"
        '
        'LinkUnselectAll
        '
        Me.LinkUnselectAll.AutoSize = True
        Me.LinkUnselectAll.Location = New System.Drawing.Point(78, 58)
        Me.LinkUnselectAll.Name = "LinkUnselectAll"
        Me.LinkUnselectAll.Size = New System.Drawing.Size(58, 17)
        Me.LinkUnselectAll.TabIndex = 14
        Me.LinkUnselectAll.TabStop = True
        Me.LinkUnselectAll.Text = "Ninguno"
        '
        'LinkSelectAll
        '
        Me.LinkSelectAll.AutoSize = True
        Me.LinkSelectAll.Location = New System.Drawing.Point(36, 58)
        Me.LinkSelectAll.Name = "LinkSelectAll"
        Me.LinkSelectAll.Size = New System.Drawing.Size(44, 17)
        Me.LinkSelectAll.TabIndex = 13
        Me.LinkSelectAll.TabStop = True
        Me.LinkSelectAll.Text = "Todos"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.ChannelStatusLB)
        Me.GroupBox3.Controls.Add(Me.StatusIdLB)
        Me.GroupBox3.Controls.Add(Me.SupplierIdLB)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TXTTotalAmount)
        Me.GroupBox3.Controls.Add(Me.CustomerIdLB)
        Me.GroupBox3.Controls.Add(Me.chb_FilterByDate)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.OrderTypeCB)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.LoadFlagLbl)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.SearchTxt)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(928, 114)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Busqueda"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(307, 10)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(43, 18)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = "Cliente:"
        '
        'ChannelStatusLB
        '
        Me.ChannelStatusLB.Location = New System.Drawing.Point(572, 28)
        Me.ChannelStatusLB.Name = "ChannelStatusLB"
        Me.ChannelStatusLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ChannelStatusLB.Size = New System.Drawing.Size(120, 82)
        Me.ChannelStatusLB.TabIndex = 30
        '
        'StatusIdLB
        '
        Me.StatusIdLB.Location = New System.Drawing.Point(435, 26)
        Me.StatusIdLB.Name = "StatusIdLB"
        Me.StatusIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.StatusIdLB.Size = New System.Drawing.Size(120, 82)
        Me.StatusIdLB.TabIndex = 29
        '
        'SupplierIdLB
        '
        Me.SupplierIdLB.Location = New System.Drawing.Point(184, 26)
        Me.SupplierIdLB.Name = "SupplierIdLB"
        Me.SupplierIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.SupplierIdLB.Size = New System.Drawing.Size(120, 82)
        Me.SupplierIdLB.TabIndex = 28
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(698, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 18)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "V.Totales:"
        '
        'TXTTotalAmount
        '
        Me.TXTTotalAmount.Location = New System.Drawing.Point(759, 83)
        Me.TXTTotalAmount.Name = "TXTTotalAmount"
        Me.TXTTotalAmount.ReadOnly = True
        Me.TXTTotalAmount.Size = New System.Drawing.Size(161, 20)
        Me.TXTTotalAmount.TabIndex = 26
        Me.TXTTotalAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CustomerIdLB
        '
        Me.CustomerIdLB.Location = New System.Drawing.Point(310, 26)
        Me.CustomerIdLB.Name = "CustomerIdLB"
        Me.CustomerIdLB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.CustomerIdLB.Size = New System.Drawing.Size(119, 82)
        Me.CustomerIdLB.TabIndex = 25
        '
        'chb_FilterByDate
        '
        Me.chb_FilterByDate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chb_FilterByDate.Location = New System.Drawing.Point(698, 26)
        Me.chb_FilterByDate.Name = "chb_FilterByDate"
        Me.chb_FilterByDate.Size = New System.Drawing.Size(15, 15)
        Me.chb_FilterByDate.TabIndex = 24
        Me.chb_FilterByDate.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(759, 49)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker2.TabIndex = 23
        Me.DateTimePicker2.Value = New Date(2018, 2, 12, 13, 58, 14, 0)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(715, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 18)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Hasta:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(712, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 18)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Desde:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(759, 23)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker1.TabIndex = 20
        Me.DateTimePicker1.Value = New Date(2018, 2, 12, 0, 0, 0, 0)
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(558, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 18)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Estatus MKP:"
        '
        'OrderTypeCB
        '
        Me.OrderTypeCB.DropDownAnimationEnabled = True
        Me.OrderTypeCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.OrderTypeCB.Location = New System.Drawing.Point(57, 51)
        Me.OrderTypeCB.Name = "OrderTypeCB"
        Me.OrderTypeCB.Size = New System.Drawing.Size(121, 20)
        Me.OrderTypeCB.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 18)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Tipo:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(432, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Estatus Merch:"
        '
        'LoadFlagLbl
        '
        Me.LoadFlagLbl.Location = New System.Drawing.Point(907, 49)
        Me.LoadFlagLbl.Name = "LoadFlagLbl"
        Me.LoadFlagLbl.Size = New System.Drawing.Size(12, 18)
        Me.LoadFlagLbl.TabIndex = 10
        Me.LoadFlagLbl.Text = "0"
        Me.LoadFlagLbl.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Buscar:"
        '
        'SearchTxt
        '
        Me.SearchTxt.Location = New System.Drawing.Point(57, 25)
        Me.SearchTxt.Name = "SearchTxt"
        Me.SearchTxt.Size = New System.Drawing.Size(121, 20)
        Me.SearchTxt.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(868, 23)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(52, 21)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Buscar"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(181, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Proveedor:"
        '
        'BitacoraVentasBalance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1120, 422)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BitacoraVentasBalance"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Bitacora Ventas Balance"
        Me.ThemeName = "Fluent"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.ActionMerchantCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelStatusLB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusIdLB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierIdLB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTTotalAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerIdLB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderTypeCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LoadFlagLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Button5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LinkUnselectAll As LinkLabel
    Friend WithEvents LinkSelectAll As LinkLabel
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChannelStatusLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents StatusIdLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents SupplierIdLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TXTTotalAmount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CustomerIdLB As Telerik.WinControls.UI.RadListControl
    Friend WithEvents chb_FilterByDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents OrderTypeCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LoadFlagLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ActionMerchantCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
End Class
