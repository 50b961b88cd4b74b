<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountingAdvanceSupplierList
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem5 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountingAdvanceSupplierList))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CreateAdvanceSupplierBTN = New Telerik.WinControls.UI.RadButton()
        Me.SupplierIdCBX = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.FilterByDateCHB = New Telerik.WinControls.UI.RadCheckBox()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.SearchTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.SearchBTN = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox3.SuspendLayout()
        CType(Me.CreateAdvanceSupplierBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterByDateCHB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CreateAdvanceSupplierBTN)
        Me.GroupBox3.Controls.Add(Me.SupplierIdCBX)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.FilterByDateCHB)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.SearchTXT)
        Me.GroupBox3.Controls.Add(Me.SearchBTN)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(748, 80)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Busqueda"
        '
        'CreateAdvanceSupplierBTN
        '
        Me.CreateAdvanceSupplierBTN.Location = New System.Drawing.Point(547, 19)
        Me.CreateAdvanceSupplierBTN.Name = "CreateAdvanceSupplierBTN"
        Me.CreateAdvanceSupplierBTN.Size = New System.Drawing.Size(186, 23)
        Me.CreateAdvanceSupplierBTN.TabIndex = 27
        Me.CreateAdvanceSupplierBTN.Text = "Crear anticipo"
        '
        'SupplierIdCBX
        '
        Me.SupplierIdCBX.DropDownAnimationEnabled = True
        Me.SupplierIdCBX.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Actualizar"
        RadListDataItem2.Text = "Activar"
        RadListDataItem5.Text = "Desactivar"
        Me.SupplierIdCBX.Items.Add(RadListDataItem1)
        Me.SupplierIdCBX.Items.Add(RadListDataItem2)
        Me.SupplierIdCBX.Items.Add(RadListDataItem5)
        Me.SupplierIdCBX.Location = New System.Drawing.Point(87, 40)
        Me.SupplierIdCBX.Name = "SupplierIdCBX"
        Me.SupplierIdCBX.Size = New System.Drawing.Size(121, 20)
        Me.SupplierIdCBX.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(22, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 18)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Proveedor:"
        '
        'FilterByDateCHB
        '
        Me.FilterByDateCHB.Location = New System.Drawing.Point(230, 13)
        Me.FilterByDateCHB.Name = "FilterByDateCHB"
        Me.FilterByDateCHB.Size = New System.Drawing.Size(15, 15)
        Me.FilterByDateCHB.TabIndex = 24
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(298, 37)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker2.TabIndex = 23
        Me.DateTimePicker2.Value = New Date(2018, 2, 12, 13, 58, 14, 0)
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(254, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 18)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Hasta:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(251, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 18)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Desde:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(298, 11)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(97, 20)
        Me.DateTimePicker1.TabIndex = 20
        Me.DateTimePicker1.Value = New Date(2018, 2, 12, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(38, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Buscar:"
        '
        'SearchTXT
        '
        Me.SearchTXT.Location = New System.Drawing.Point(87, 14)
        Me.SearchTXT.Name = "SearchTXT"
        Me.SearchTXT.Size = New System.Drawing.Size(121, 20)
        Me.SearchTXT.TabIndex = 4
        '
        'SearchBTN
        '
        Me.SearchBTN.Location = New System.Drawing.Point(416, 10)
        Me.SearchBTN.Name = "SearchBTN"
        Me.SearchBTN.Size = New System.Drawing.Size(75, 21)
        Me.SearchBTN.TabIndex = 6
        Me.SearchBTN.Text = "Buscar"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(748, 342)
        Me.GroupBox2.TabIndex = 21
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
        Me.DataGridView1.Size = New System.Drawing.Size(742, 319)
        Me.DataGridView1.TabIndex = 1
        '
        'AccountingAdvanceSupplierList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(748, 422)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountingAdvanceSupplierList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Listado Anticipos"
        Me.ThemeName = "Fluent"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.CreateAdvanceSupplierBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterByDateCHB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchBTN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents CreateAdvanceSupplierBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents SupplierIdCBX As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FilterByDateCHB As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SearchBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
