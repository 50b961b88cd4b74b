<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccountingPayNotesForm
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
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.PayNoteIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.SupplierTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.StatusTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.DateCreatedTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.UserTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.TotalTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.CommentsTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PayNoteIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateCreatedTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.PayNoteIdTxt)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.SupplierTXT)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.StatusTXT)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.DateCreatedTXT)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.UserTXT)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TotalTXT)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CommentsTXT)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 207)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "#NP_iD:"
        '
        'PayNoteIdTxt
        '
        Me.PayNoteIdTxt.Location = New System.Drawing.Point(100, 17)
        Me.PayNoteIdTxt.Name = "PayNoteIdTxt"
        Me.PayNoteIdTxt.ReadOnly = True
        Me.PayNoteIdTxt.Size = New System.Drawing.Size(180, 20)
        Me.PayNoteIdTxt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Proveedor:"
        '
        'SupplierTXT
        '
        Me.SupplierTXT.Location = New System.Drawing.Point(100, 43)
        Me.SupplierTXT.Name = "SupplierTXT"
        Me.SupplierTXT.ReadOnly = True
        Me.SupplierTXT.Size = New System.Drawing.Size(180, 20)
        Me.SupplierTXT.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Estatus:"
        '
        'StatusTXT
        '
        Me.StatusTXT.Location = New System.Drawing.Point(100, 69)
        Me.StatusTXT.Name = "StatusTXT"
        Me.StatusTXT.ReadOnly = True
        Me.StatusTXT.Size = New System.Drawing.Size(180, 20)
        Me.StatusTXT.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Fecha:"
        '
        'DateCreatedTXT
        '
        Me.DateCreatedTXT.Location = New System.Drawing.Point(100, 95)
        Me.DateCreatedTXT.Name = "DateCreatedTXT"
        Me.DateCreatedTXT.ReadOnly = True
        Me.DateCreatedTXT.Size = New System.Drawing.Size(180, 20)
        Me.DateCreatedTXT.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 123)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Usuario:"
        '
        'UserTXT
        '
        Me.UserTXT.Location = New System.Drawing.Point(100, 121)
        Me.UserTXT.Name = "UserTXT"
        Me.UserTXT.ReadOnly = True
        Me.UserTXT.Size = New System.Drawing.Size(180, 20)
        Me.UserTXT.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 149)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Total(s/IVA):"
        '
        'TotalTXT
        '
        Me.TotalTXT.Location = New System.Drawing.Point(100, 147)
        Me.TotalTXT.Name = "TotalTXT"
        Me.TotalTXT.ReadOnly = True
        Me.TotalTXT.Size = New System.Drawing.Size(180, 20)
        Me.TotalTXT.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Comentarios:"
        '
        'CommentsTXT
        '
        Me.CommentsTXT.Location = New System.Drawing.Point(100, 173)
        Me.CommentsTXT.Name = "CommentsTXT"
        Me.CommentsTXT.ReadOnly = True
        Me.CommentsTXT.Size = New System.Drawing.Size(180, 20)
        Me.CommentsTXT.TabIndex = 13
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 207)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 200)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Facturas"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(594, 181)
        Me.DataGridView1.TabIndex = 0
        '
        'AccountingPayNotesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(600, 407)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "AccountingPayNotesForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Nota de Pago"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PayNoteIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateCreatedTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PayNoteIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SupplierTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents StatusTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DateCreatedTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents UserTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TotalTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommentsTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DataGridView1 As DataGridView
End Class
