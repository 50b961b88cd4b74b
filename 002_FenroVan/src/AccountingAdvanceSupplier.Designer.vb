<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountingAdvanceSupplier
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DatePayedDTP = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.AmountTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.SupplierIdCBX = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CloseBTN = New Telerik.WinControls.UI.RadButton()
        Me.SaveBTN = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.CloseBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaveBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DatePayedDTP)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.AmountTXT)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.SupplierIdCBX)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 110)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'DatePayedDTP
        '
        Me.DatePayedDTP.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DatePayedDTP.Location = New System.Drawing.Point(96, 73)
        Me.DatePayedDTP.Name = "DatePayedDTP"
        Me.DatePayedDTP.Size = New System.Drawing.Size(180, 20)
        Me.DatePayedDTP.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(30, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DiaPago:"
        '
        'AmountTXT
        '
        Me.AmountTXT.Location = New System.Drawing.Point(96, 45)
        Me.AmountTXT.Name = "AmountTXT"
        Me.AmountTXT.Size = New System.Drawing.Size(180, 20)
        Me.AmountTXT.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(30, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Monto:"
        '
        'SupplierIdCBX
        '
        Me.SupplierIdCBX.DropDownAnimationEnabled = True
        Me.SupplierIdCBX.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.SupplierIdCBX.Location = New System.Drawing.Point(96, 17)
        Me.SupplierIdCBX.Name = "SupplierIdCBX"
        Me.SupplierIdCBX.Size = New System.Drawing.Size(180, 20)
        Me.SupplierIdCBX.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(30, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Proveedor:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CloseBTN)
        Me.GroupBox2.Controls.Add(Me.SaveBTN)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 110)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 46)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'CloseBTN
        '
        Me.CloseBTN.Location = New System.Drawing.Point(6, 17)
        Me.CloseBTN.Name = "CloseBTN"
        Me.CloseBTN.Size = New System.Drawing.Size(75, 23)
        Me.CloseBTN.TabIndex = 1
        Me.CloseBTN.Text = "Cancelar"
        '
        'SaveBTN
        '
        Me.SaveBTN.Location = New System.Drawing.Point(213, 17)
        Me.SaveBTN.Name = "SaveBTN"
        Me.SaveBTN.Size = New System.Drawing.Size(75, 23)
        Me.SaveBTN.TabIndex = 0
        Me.SaveBTN.Text = "Guardar"
        '
        'AccountingAdvanceSupplier
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(300, 156)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "AccountingAdvanceSupplier"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Nuevo Anticipo"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.CloseBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaveBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents DatePayedDTP As DateTimePicker
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AmountTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SupplierIdCBX As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CloseBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents SaveBTN As Telerik.WinControls.UI.RadButton
End Class
