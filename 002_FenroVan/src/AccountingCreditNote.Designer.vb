<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountingCreditNote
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
        Dim RadListDataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim RadListDataItem2 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountingCreditNote))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.InvoiceXMLPathTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.InvoicePDFPathTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.UploadXMLBTN = New Telerik.WinControls.UI.RadButton()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.UploadPDFBTN = New Telerik.WinControls.UI.RadButton()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.TypeRelCBX = New Telerik.WinControls.UI.RadDropDownList()
        Me.SupplierIdCBX = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CloseBTN = New Telerik.WinControls.UI.RadButton()
        Me.SaveCreditNoteBTN = New Telerik.WinControls.UI.RadButton()
        Me.InvoiceCreditNoteTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.CommentsTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.AmountTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        CType(Me.InvoiceXMLPathTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoicePDFPathTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UploadXMLBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UploadPDFBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TypeRelCBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.CloseBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaveCreditNoteBTN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InvoiceCreditNoteTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AmountTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.InvoiceXMLPathTXT)
        Me.GroupBox1.Controls.Add(Me.InvoicePDFPathTXT)
        Me.GroupBox1.Controls.Add(Me.UploadXMLBTN)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.UploadPDFBTN)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TypeRelCBX)
        Me.GroupBox1.Controls.Add(Me.SupplierIdCBX)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.InvoiceCreditNoteTXT)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CommentsTXT)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.AmountTXT)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(277, 309)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'InvoiceXMLPathTXT
        '
        Me.InvoiceXMLPathTXT.Location = New System.Drawing.Point(97, 223)
        Me.InvoiceXMLPathTXT.Name = "InvoiceXMLPathTXT"
        Me.InvoiceXMLPathTXT.ReadOnly = True
        Me.InvoiceXMLPathTXT.Size = New System.Drawing.Size(77, 20)
        Me.InvoiceXMLPathTXT.TabIndex = 65
        '
        'InvoicePDFPathTXT
        '
        Me.InvoicePDFPathTXT.Location = New System.Drawing.Point(97, 197)
        Me.InvoicePDFPathTXT.Name = "InvoicePDFPathTXT"
        Me.InvoicePDFPathTXT.ReadOnly = True
        Me.InvoicePDFPathTXT.Size = New System.Drawing.Size(77, 20)
        Me.InvoicePDFPathTXT.TabIndex = 63
        '
        'UploadXMLBTN
        '
        Me.UploadXMLBTN.Location = New System.Drawing.Point(180, 223)
        Me.UploadXMLBTN.Name = "UploadXMLBTN"
        Me.UploadXMLBTN.Size = New System.Drawing.Size(42, 20)
        Me.UploadXMLBTN.TabIndex = 66
        Me.UploadXMLBTN.Text = "XML"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(23, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 18)
        Me.Label6.TabIndex = 64
        Me.Label6.Text = "FacturaXML:"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(24, 199)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 18)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "FacturaPDF:"
        '
        'UploadPDFBTN
        '
        Me.UploadPDFBTN.Location = New System.Drawing.Point(180, 196)
        Me.UploadPDFBTN.Name = "UploadPDFBTN"
        Me.UploadPDFBTN.Size = New System.Drawing.Size(42, 20)
        Me.UploadPDFBTN.TabIndex = 61
        Me.UploadPDFBTN.Text = "PDF"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(12, 18)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "0"
        Me.Label4.Visible = False
        '
        'TypeRelCBX
        '
        Me.TypeRelCBX.DropDownAnimationEnabled = True
        Me.TypeRelCBX.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem1.Text = "Bancomer"
        Me.TypeRelCBX.Items.Add(RadListDataItem1)
        Me.TypeRelCBX.Location = New System.Drawing.Point(96, 95)
        Me.TypeRelCBX.Name = "TypeRelCBX"
        Me.TypeRelCBX.Size = New System.Drawing.Size(125, 20)
        Me.TypeRelCBX.TabIndex = 59
        '
        'SupplierIdCBX
        '
        Me.SupplierIdCBX.DropDownAnimationEnabled = True
        Me.SupplierIdCBX.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        RadListDataItem2.Text = "Bancomer"
        Me.SupplierIdCBX.Items.Add(RadListDataItem2)
        Me.SupplierIdCBX.Location = New System.Drawing.Point(97, 42)
        Me.SupplierIdCBX.Name = "SupplierIdCBX"
        Me.SupplierIdCBX.Size = New System.Drawing.Size(125, 20)
        Me.SupplierIdCBX.TabIndex = 58
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 18)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "Tipo Relacion : "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CloseBTN)
        Me.GroupBox2.Controls.Add(Me.SaveCreditNoteBTN)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(3, 254)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(271, 52)
        Me.GroupBox2.TabIndex = 56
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
        'SaveCreditNoteBTN
        '
        Me.SaveCreditNoteBTN.Location = New System.Drawing.Point(190, 17)
        Me.SaveCreditNoteBTN.Name = "SaveCreditNoteBTN"
        Me.SaveCreditNoteBTN.Size = New System.Drawing.Size(75, 23)
        Me.SaveCreditNoteBTN.TabIndex = 0
        Me.SaveCreditNoteBTN.Text = "Guardar"
        '
        'InvoiceCreditNoteTXT
        '
        Me.InvoiceCreditNoteTXT.Location = New System.Drawing.Point(97, 16)
        Me.InvoiceCreditNoteTXT.Name = "InvoiceCreditNoteTXT"
        Me.InvoiceCreditNoteTXT.ReadOnly = True
        Me.InvoiceCreditNoteTXT.Size = New System.Drawing.Size(125, 20)
        Me.InvoiceCreditNoteTXT.TabIndex = 55
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(25, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 18)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Comentarios"
        '
        'CommentsTXT
        '
        Me.CommentsTXT.Location = New System.Drawing.Point(96, 122)
        Me.CommentsTXT.Multiline = True
        Me.CommentsTXT.Name = "CommentsTXT"
        Me.CommentsTXT.RootElement.StretchVertically = True
        Me.CommentsTXT.Size = New System.Drawing.Size(125, 69)
        Me.CommentsTXT.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(22, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 18)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Proveedor : "
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(49, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Folio : "
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(47, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Monto:"
        '
        'AmountTXT
        '
        Me.AmountTXT.Location = New System.Drawing.Point(97, 69)
        Me.AmountTXT.Name = "AmountTXT"
        Me.AmountTXT.Size = New System.Drawing.Size(125, 20)
        Me.AmountTXT.TabIndex = 2
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.FileName = "OpenFileDialog2"
        '
        'AccountingCreditNote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(277, 309)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AccountingCreditNote"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Nota de Credito"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.InvoiceXMLPathTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoicePDFPathTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UploadXMLBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UploadPDFBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TypeRelCBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SupplierIdCBX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.CloseBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaveCreditNoteBTN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InvoiceCreditNoteTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AmountTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents InvoiceXMLPathTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents InvoicePDFPathTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents UploadXMLBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents UploadPDFBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TypeRelCBX As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents SupplierIdCBX As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CloseBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents SaveCreditNoteBTN As Telerik.WinControls.UI.RadButton
    Friend WithEvents InvoiceCreditNoteTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommentsTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AmountTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
End Class
