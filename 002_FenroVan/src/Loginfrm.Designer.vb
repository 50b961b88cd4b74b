<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Loginfrm
    Inherits Telerik.WinControls.UI.RadForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.EmailTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.PasswordTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.AcceptBtn = New Telerik.WinControls.UI.RadButton()
        Me.CancelBtn = New Telerik.WinControls.UI.RadButton()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EmailTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PasswordTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AcceptBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CancelBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Correo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Contraseña"
        '
        'EmailTxt
        '
        Me.EmailTxt.Location = New System.Drawing.Point(110, 20)
        Me.EmailTxt.Name = "EmailTxt"
        Me.EmailTxt.Size = New System.Drawing.Size(220, 20)
        Me.EmailTxt.TabIndex = 0
        '
        'PasswordTxt
        '
        Me.PasswordTxt.Location = New System.Drawing.Point(110, 54)
        Me.PasswordTxt.Name = "PasswordTxt"
        Me.PasswordTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTxt.Size = New System.Drawing.Size(220, 20)
        Me.PasswordTxt.TabIndex = 1
        '
        'AcceptBtn
        '
        Me.AcceptBtn.Location = New System.Drawing.Point(110, 92)
        Me.AcceptBtn.Name = "AcceptBtn"
        Me.AcceptBtn.Size = New System.Drawing.Size(105, 26)
        Me.AcceptBtn.TabIndex = 2
        Me.AcceptBtn.Text = "Aceptar"
        '
        'CancelBtn
        '
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(225, 92)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(105, 26)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "Cancelar"
        '
        'Loginfrm
        '
        Me.AcceptButton = Me.AcceptBtn
        Me.CancelButton = Me.CancelBtn
        Me.ClientSize = New System.Drawing.Size(350, 135)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EmailTxt)
        Me.Controls.Add(Me.PasswordTxt)
        Me.Controls.Add(Me.AcceptBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Loginfrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Login"
        Me.ThemeName = "Fluent"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EmailTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PasswordTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AcceptBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CancelBtn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents EmailTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PasswordTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents AcceptBtn As Telerik.WinControls.UI.RadButton
    Friend WithEvents CancelBtn As Telerik.WinControls.UI.RadButton
End Class
