<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseFormfrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WarehouseFormfrm))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Address2Txt = New Telerik.WinControls.UI.RadTextBox()
        Me.Address1Txt = New Telerik.WinControls.UI.RadTextBox()
        Me.ReferenceTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.WarehouseNameTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.TabControl1.SuspendLayout
        Me.TabPage1.SuspendLayout
        CType(Me.Address2Txt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Address1Txt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.ReferenceTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.WarehouseNameTxt,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).BeginInit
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
        Me.TabPage1.Controls.Add(Me.Address2Txt)
        Me.TabPage1.Controls.Add(Me.Address1Txt)
        Me.TabPage1.Controls.Add(Me.ReferenceTxt)
        Me.TabPage1.Controls.Add(Me.WarehouseNameTxt)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Location = New System.Drawing.Point(4,22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(475,228)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Informacion"
        Me.TabPage1.UseVisualStyleBackColor = true
        '
        'Address2Txt
        '
        Me.Address2Txt.Location = New System.Drawing.Point(129,93)
        Me.Address2Txt.Name = "Address2Txt"
        Me.Address2Txt.Size = New System.Drawing.Size(100,20)
        Me.Address2Txt.TabIndex = 13
        '
        'Address1Txt
        '
        Me.Address1Txt.Location = New System.Drawing.Point(129,67)
        Me.Address1Txt.Name = "Address1Txt"
        Me.Address1Txt.Size = New System.Drawing.Size(100,20)
        Me.Address1Txt.TabIndex = 12
        '
        'ReferenceTxt
        '
        Me.ReferenceTxt.Location = New System.Drawing.Point(129,41)
        Me.ReferenceTxt.Name = "ReferenceTxt"
        Me.ReferenceTxt.Size = New System.Drawing.Size(100,20)
        Me.ReferenceTxt.TabIndex = 11
        '
        'WarehouseNameTxt
        '
        Me.WarehouseNameTxt.Location = New System.Drawing.Point(129,15)
        Me.WarehouseNameTxt.Name = "WarehouseNameTxt"
        Me.WarehouseNameTxt.Size = New System.Drawing.Size(100,20)
        Me.WarehouseNameTxt.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(76,18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50,18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nombre:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(61,44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61,18)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Referencia:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(59,70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65,18)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Direccion 1:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(59,96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65,18)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Direccion 2:"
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
        'WarehouseFormfrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!,13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer),CType(CType(192,Byte),Integer),CType(CType(255,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(483,311)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Name = "WarehouseFormfrm"
        Me.RootElement.ApplyShapeToControl = true
        Me.Text = "Almacen"
        Me.ThemeName = "Fluent"
        Me.TabControl1.ResumeLayout(false)
        Me.TabPage1.ResumeLayout(false)
        Me.TabPage1.PerformLayout
        CType(Me.Address2Txt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Address1Txt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.ReferenceTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.WarehouseNameTxt,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label3,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Label4,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(false)
        CType(Me.Button2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.Button1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Address2Txt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Address1Txt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ReferenceTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents WarehouseNameTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
End Class
