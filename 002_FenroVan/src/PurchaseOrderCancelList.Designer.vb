<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PurchaseOrderCancelList
    Inherits Telerik.WinControls.UI.RadForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.CancelationTypeCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.CancelationReasonTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        CType(Me.CancelationTypeCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelationReasonTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelationTypeCB
        '
        Me.CancelationTypeCB.DropDownAnimationEnabled = True
        Me.CancelationTypeCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CancelationTypeCB.Location = New System.Drawing.Point(12, 12)
        Me.CancelationTypeCB.Name = "CancelationTypeCB"
        Me.CancelationTypeCB.Size = New System.Drawing.Size(153, 20)
        Me.CancelationTypeCB.TabIndex = 0
        '
        'CancelationReasonTXT
        '
        Me.CancelationReasonTXT.Location = New System.Drawing.Point(12, 39)
        Me.CancelationReasonTXT.Multiline = True
        Me.CancelationReasonTXT.Name = "CancelationReasonTXT"
        Me.CancelationReasonTXT.RootElement.StretchVertically = True
        Me.CancelationReasonTXT.Size = New System.Drawing.Size(153, 71)
        Me.CancelationReasonTXT.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(51, 116)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Aceptar"
        '
        'PurchaseOrderCancelList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(177, 149)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.CancelationReasonTXT)
        Me.Controls.Add(Me.CancelationTypeCB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "PurchaseOrderCancelList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Motivo Cancelacion"
        Me.ThemeName = "Fluent"
        CType(Me.CancelationTypeCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelationReasonTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CancelationTypeCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CancelationReasonTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
End Class
