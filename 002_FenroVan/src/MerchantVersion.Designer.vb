<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MerchantVersion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MerchantVersion))
        Me.VersionLBL = New Telerik.WinControls.UI.RadLabel()
        Me.VersionTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.cmdActualizar = New Telerik.WinControls.UI.RadButton()
        CType(Me.VersionLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VersionTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdActualizar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VersionLBL
        '
        Me.VersionLBL.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLBL.Location = New System.Drawing.Point(128, 18)
        Me.VersionLBL.Name = "VersionLBL"
        Me.VersionLBL.Size = New System.Drawing.Size(47, 19)
        Me.VersionLBL.TabIndex = 0
        Me.VersionLBL.Text = "x.x.x.x"
        '
        'VersionTxt
        '
        Me.VersionTxt.Location = New System.Drawing.Point(12, 38)
        Me.VersionTxt.Multiline = True
        Me.VersionTxt.Name = "VersionTxt"
        Me.VersionTxt.ReadOnly = True
        Me.VersionTxt.RootElement.StretchVertically = True
        Me.VersionTxt.Size = New System.Drawing.Size(280, 122)
        Me.VersionTxt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(58, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 19)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = " Version:"
        '
        'cmdActualizar
        '
        Me.cmdActualizar.Image = My.Resources.Resources.arrow_rotate_clockwise
        Me.cmdActualizar.Location = New System.Drawing.Point(217, 166)
        Me.cmdActualizar.Name = "cmdActualizar"
        Me.cmdActualizar.Size = New System.Drawing.Size(75, 23)
        Me.cmdActualizar.TabIndex = 3
        Me.cmdActualizar.Text = "Actualizar"
        Me.cmdActualizar.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'MerchantVersion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(304, 201)
        Me.Controls.Add(Me.cmdActualizar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.VersionTxt)
        Me.Controls.Add(Me.VersionLBL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MerchantVersion"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Version"
        Me.ThemeName = "Fluent"
        CType(Me.VersionLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VersionTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdActualizar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents VersionLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents VersionTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cmdActualizar As Telerik.WinControls.UI.RadButton
End Class
