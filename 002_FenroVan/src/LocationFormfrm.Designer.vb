<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocationFormfrm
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.WarehouseTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.LocationNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.LocationTypeCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.XTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.YTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ZTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.ScrapChk = New Telerik.WinControls.UI.RadCheckBox()
        Me.ReturnChk = New Telerik.WinControls.UI.RadCheckBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.WarehouseTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Button3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LocationNameTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.LocationTypeCB,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.XTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.YTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ZTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ScrapChk,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReturnChk,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).BeginInit
        Me.GroupBox1.SuspendLayout
        CType(Me.Button2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Button1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0,0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(483,254)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.WarehouseTxt)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.LocationNameTxt)
        Me.TabPage1.Controls.Add(Me.LocationTypeCB)
        Me.TabPage1.Controls.Add(Me.XTxt)
        Me.TabPage1.Controls.Add(Me.YTxt)
        Me.TabPage1.Controls.Add(Me.ZTxt)
        Me.TabPage1.Controls.Add(Me.ScrapChk)
        Me.TabPage1.Controls.Add(Me.ReturnChk)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4,22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(475,228)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Informacion"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'WarehouseTxt
        '
        Me.WarehouseTxt.Location = New System.Drawing.Point(129,15)
        Me.WarehouseTxt.Name = "WarehouseTxt"
        Me.WarehouseTxt.ReadOnly = true
        Me.WarehouseTxt.Size = New System.Drawing.Size(136,20)
        Me.WarehouseTxt.TabIndex = 10
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(271,13)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(30,23)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "..."
        '
        'LocationNameTxt
        '
        Me.LocationNameTxt.Location = New System.Drawing.Point(129,41)
        Me.LocationNameTxt.Name = "LocationNameTxt"
        Me.LocationNameTxt.Size = New System.Drawing.Size(136,20)
        Me.LocationNameTxt.TabIndex = 12
        '
        'LocationTypeCB
        '
        Me.LocationTypeCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.LocationTypeCB.Location = New System.Drawing.Point(129,67)
        Me.LocationTypeCB.Name = "LocationTypeCB"
        Me.LocationTypeCB.Size = New System.Drawing.Size(136,20)
        Me.LocationTypeCB.TabIndex = 13
        '
        'XTxt
        '
        Me.XTxt.Location = New System.Drawing.Point(129,93)
        Me.XTxt.Name = "XTxt"
        Me.XTxt.Size = New System.Drawing.Size(100,20)
        Me.XTxt.TabIndex = 14
        '
        'YTxt
        '
        Me.YTxt.Location = New System.Drawing.Point(129,119)
        Me.YTxt.Name = "YTxt"
        Me.YTxt.Size = New System.Drawing.Size(100,20)
        Me.YTxt.TabIndex = 15
        '
        'ZTxt
        '
        Me.ZTxt.Location = New System.Drawing.Point(129,145)
        Me.ZTxt.Name = "ZTxt"
        Me.ZTxt.Size = New System.Drawing.Size(100,20)
        Me.ZTxt.TabIndex = 16
        '
        'ScrapChk
        '
        Me.ScrapChk.Location = New System.Drawing.Point(129,173)
        Me.ScrapChk.Name = "ScrapChk"
        Me.ScrapChk.Size = New System.Drawing.Size(60,18)
        Me.ScrapChk.TabIndex = 17
        Me.ScrapChk.Text = "Scrap"
        '
        'ReturnChk
        '
        Me.ReturnChk.Location = New System.Drawing.Point(195,173)
        Me.ReturnChk.Name = "ReturnChk"
        Me.ReturnChk.Size = New System.Drawing.Size(60,18)
        Me.ReturnChk.TabIndex = 18
        Me.ReturnChk.Text = "Return"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72,18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50,18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Almacen:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(76,44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50,18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nombre:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(92,70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31,18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Tipo:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(106,96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17,18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "X:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(106,122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17,18)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Y:"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(106,148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17,18)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Z:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0,254)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(483,57)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = false
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12,22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75,23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Cancelar"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(396,22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75,23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Crear"
        '
        'LocationFormfrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!,13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer),CType(CType(192,Byte),Integer),CType(CType(255,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(483,311)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "LocationFormfrm"
        Me.RootElement.ApplyShapeToControl = true
        Me.Text = "Ubicacion"
        Me.ThemeName = "Fluent"
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        CType(Me.WarehouseTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Button3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LocationNameTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.LocationTypeCB,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.XTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.YTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ZTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ScrapChk,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReturnChk,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label5,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label6,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.Button2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Button1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents WarehouseTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
    Friend WithEvents LocationNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LocationTypeCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents XTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ZTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ScrapChk As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ReturnChk As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
End Class
