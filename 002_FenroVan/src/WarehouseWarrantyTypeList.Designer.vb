<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseWarrantyTypeList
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
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.WarrantyTypeIdCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.WarrantyCommentsTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarrantyTypeIdCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarrantyCommentsTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(79, 107)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Aceptar"
        '
        'WarrantyTypeIdCB
        '
        Me.WarrantyTypeIdCB.DropDownAnimationEnabled = True
        Me.WarrantyTypeIdCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.WarrantyTypeIdCB.Location = New System.Drawing.Point(79, 6)
        Me.WarrantyTypeIdCB.Name = "WarrantyTypeIdCB"
        Me.WarrantyTypeIdCB.Size = New System.Drawing.Size(139, 20)
        Me.WarrantyTypeIdCB.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(23, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Garantia:"
        '
        'WarrantyCommentsTXT
        '
        Me.WarrantyCommentsTXT.Location = New System.Drawing.Point(79, 33)
        Me.WarrantyCommentsTXT.Multiline = True
        Me.WarrantyCommentsTXT.Name = "WarrantyCommentsTXT"
        Me.WarrantyCommentsTXT.RootElement.StretchVertically = True
        Me.WarrantyCommentsTXT.Size = New System.Drawing.Size(139, 66)
        Me.WarrantyCommentsTXT.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Comentarios"
        '
        'WarehouseWarrantyTypeList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(241, 141)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.WarrantyCommentsTXT)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.WarrantyTypeIdCB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "WarehouseWarrantyTypeList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Aplicar Garantia"
        Me.ThemeName = "Fluent"
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarrantyTypeIdCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarrantyCommentsTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents WarrantyTypeIdCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WarrantyCommentsTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
End Class
