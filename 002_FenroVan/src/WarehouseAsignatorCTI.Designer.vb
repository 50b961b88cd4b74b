<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseAsignatorCTI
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
        Dim RadListDataItem4 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem25 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem3 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem10 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem18 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem19 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem20 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem21 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem22 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem6 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem7 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem8 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem9 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem23 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem24 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem11 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem12 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem13 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WarehouseAsignatorCTI))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.BtnPrintLabel = New Telerik.WinControls.UI.RadButton()
        Me.PrintPTKBtn = New Telerik.WinControls.UI.RadButton()
        Me.Button5 = New Telerik.WinControls.UI.RadButton()
        Me.ActionMerchantCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.LinkUnselectAll = New System.Windows.Forms.LinkLabel()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.LinkSelectAll = New System.Windows.Forms.LinkLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chb_FilterByDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.isCartCHK = New Telerik.WinControls.UI.RadRadioButton()
        Me.isKitCHK = New Telerik.WinControls.UI.RadRadioButton()
        Me.InventoryAllRB = New Telerik.WinControls.UI.RadRadioButton()
        Me.OrderTypeCB = New Telerik.WinControls.UI.RadDropDownList()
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
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnPrintLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPTKBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActionMerchantCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isCartCHK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.isKitCHK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InventoryAllRB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OrderTypeCB, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.BtnPrintLabel)
        Me.GroupBox5.Controls.Add(Me.PrintPTKBtn)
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
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(135, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(46, 23)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Liverpool"
        Me.Button1.Visible = False
        '
        'BtnPrintLabel
        '
        Me.BtnPrintLabel.Image = My.Resources.printer
        Me.BtnPrintLabel.Location = New System.Drawing.Point(68, 77)
        Me.BtnPrintLabel.Name = "BtnPrintLabel"
        Me.BtnPrintLabel.Size = New System.Drawing.Size(53, 23)
        Me.BtnPrintLabel.TabIndex = 19
        Me.BtnPrintLabel.Text = "Guia"
        Me.BtnPrintLabel.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrintPTKBtn
        '
        Me.PrintPTKBtn.Image = My.Resources.printer
        Me.PrintPTKBtn.Location = New System.Drawing.Point(9, 77)
        Me.PrintPTKBtn.Name = "PrintPTKBtn"
        Me.PrintPTKBtn.Size = New System.Drawing.Size(53, 23)
        Me.PrintPTKBtn.TabIndex = 18
        Me.PrintPTKBtn.Text = "PTK"
        Me.PrintPTKBtn.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.page_add
        Me.Button5.Location = New System.Drawing.Point(127, 77)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(54, 23)
        Me.Button5.TabIndex = 17
        '
        'ActionMerchantCB
        '
        Me.ActionMerchantCB.DropDownAnimationEnabled = True
        Me.ActionMerchantCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem4.Text = "Pendiente"
        RadListDataItem25.Text = "Surtido"
        RadListDataItem1.Text = "-------"
        RadListDataItem2.Text = "Dropshipping"
        RadListDataItem3.Text = "ReenvioDrop"
        RadListDataItem5.Text = "DropBrilanex-CrearOC"
        RadListDataItem10.Text = "DropBrilanex-Reenvio"
        RadListDataItem18.Text = "-------"
        RadListDataItem19.Text = "Garantia"
        RadListDataItem20.Text = "DescargarGuia"
        RadListDataItem21.Text = "-------"
        RadListDataItem22.Text = "CrearOC"
        RadListDataItem6.Text = "-------"
        RadListDataItem7.Text = "Cancelar"
        RadListDataItem8.Text = "Entregado"
        RadListDataItem9.Text = "Enviado"
        RadListDataItem23.Text = "ActualizaEstatusMkp"
        RadListDataItem24.Text = "-------"
        RadListDataItem11.Text = "Asignar ==> ALMEX"
        RadListDataItem12.Text = "Asignar ==> VALLEJO"
        RadListDataItem13.Text = "Asignar ==> SEVILLA"
        Me.ActionMerchantCB.Items.Add(RadListDataItem4)
        Me.ActionMerchantCB.Items.Add(RadListDataItem25)
        Me.ActionMerchantCB.Items.Add(RadListDataItem1)
        Me.ActionMerchantCB.Items.Add(RadListDataItem2)
        Me.ActionMerchantCB.Items.Add(RadListDataItem3)
        Me.ActionMerchantCB.Items.Add(RadListDataItem5)
        Me.ActionMerchantCB.Items.Add(RadListDataItem10)
        Me.ActionMerchantCB.Items.Add(RadListDataItem18)
        Me.ActionMerchantCB.Items.Add(RadListDataItem19)
        Me.ActionMerchantCB.Items.Add(RadListDataItem20)
        Me.ActionMerchantCB.Items.Add(RadListDataItem21)
        Me.ActionMerchantCB.Items.Add(RadListDataItem22)
        Me.ActionMerchantCB.Items.Add(RadListDataItem6)
        Me.ActionMerchantCB.Items.Add(RadListDataItem7)
        Me.ActionMerchantCB.Items.Add(RadListDataItem8)
        Me.ActionMerchantCB.Items.Add(RadListDataItem9)
        Me.ActionMerchantCB.Items.Add(RadListDataItem23)
        Me.ActionMerchantCB.Items.Add(RadListDataItem24)
        Me.ActionMerchantCB.Items.Add(RadListDataItem11)
        Me.ActionMerchantCB.Items.Add(RadListDataItem12)
        Me.ActionMerchantCB.Items.Add(RadListDataItem13)
        Me.ActionMerchantCB.Location = New System.Drawing.Point(6, 22)
        Me.ActionMerchantCB.Name = "ActionMerchantCB"
        Me.ActionMerchantCB.Size = New System.Drawing.Size(146, 20)
        Me.ActionMerchantCB.TabIndex = 4
        '
        'LinkUnselectAll
        '
        Me.LinkUnselectAll.AutoSize = True
        Me.LinkUnselectAll.Location = New System.Drawing.Point(49, 52)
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
        Me.GroupBox3.Controls.Add(Me.chb_FilterByDate)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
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
        'chb_FilterByDate
        '
        Me.chb_FilterByDate.Location = New System.Drawing.Point(636, 21)
        Me.chb_FilterByDate.Name = "chb_FilterByDate"
        Me.chb_FilterByDate.Size = New System.Drawing.Size(15, 15)
        Me.chb_FilterByDate.TabIndex = 32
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
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(657, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 18)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Desde:"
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
        Me.OrderTypeCB.DropDownAnimationEnabled = True
        Me.OrderTypeCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.OrderTypeCB.Location = New System.Drawing.Point(55, 44)
        Me.OrderTypeCB.Name = "OrderTypeCB"
        Me.OrderTypeCB.Size = New System.Drawing.Size(108, 20)
        Me.OrderTypeCB.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(18, 47)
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
        Me.Label6.Location = New System.Drawing.Point(508, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 18)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Estatus MKP:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(398, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 18)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Estatus Merch:"
        '
        'LoadFlagLbl
        '
        Me.LoadFlagLbl.Location = New System.Drawing.Point(36, 77)
        Me.LoadFlagLbl.Name = "LoadFlagLbl"
        Me.LoadFlagLbl.Size = New System.Drawing.Size(12, 18)
        Me.LoadFlagLbl.TabIndex = 10
        Me.LoadFlagLbl.Text = "0"
        Me.LoadFlagLbl.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Buscar:"
        '
        'SearchTxt
        '
        Me.SearchTxt.Location = New System.Drawing.Point(55, 18)
        Me.SearchTxt.Name = "SearchTxt"
        Me.SearchTxt.Size = New System.Drawing.Size(108, 20)
        Me.SearchTxt.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(807, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 21)
        Me.Button3.TabIndex = 6
        Me.Button3.Text = "Buscar"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(179, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Proveedor:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(288, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 18)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Cliente:"
        '
        'WarehouseAsignatorCTI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1120, 422)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WarehouseAsignatorCTI"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Asignador CTI"
        Me.ThemeName = "Fluent"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnPrintLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPTKBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActionMerchantCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.chb_FilterByDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isCartCHK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.isKitCHK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InventoryAllRB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OrderTypeCB, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnPrintLabel As Telerik.WinControls.UI.RadButton
    Friend WithEvents PrintPTKBtn As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button5 As Telerik.WinControls.UI.RadButton
    Friend WithEvents ActionMerchantCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LinkUnselectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LinkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chb_FilterByDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents isCartCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents isKitCHK As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents InventoryAllRB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents OrderTypeCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Inventory0RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Inventory1RB As Telerik.WinControls.UI.RadRadioButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LoadFlagLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
End Class
