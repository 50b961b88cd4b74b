<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseOperadorEnRuta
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
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.OperadorIdCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OperadorIdCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(51, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Aceptar"
        '
        'OperadorIdCB
        '
        Me.OperadorIdCB.DropDownAnimationEnabled = True
        Me.OperadorIdCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.OperadorIdCB.Location = New System.Drawing.Point(28, 32)
        Me.OperadorIdCB.Name = "OperadorIdCB"
        Me.OperadorIdCB.Size = New System.Drawing.Size(121, 20)
        Me.OperadorIdCB.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(35, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Selecciona Operador:"
        '
        'WarehouseOperadorEnRuta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(177, 95)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.OperadorIdCB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "WarehouseOperadorEnRuta"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Operador"
        Me.ThemeName = "Fluent"
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OperadorIdCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents OperadorIdCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
End Class
