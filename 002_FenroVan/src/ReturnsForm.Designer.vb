<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReturnsForm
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ReturnIdTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.ReferenceOrderTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label2 = New Telerik.WinControls.UI.RadLabel()
        Me.ProductIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label3 = New Telerik.WinControls.UI.RadLabel()
        Me.SellerSkuTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label4 = New Telerik.WinControls.UI.RadLabel()
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label5 = New Telerik.WinControls.UI.RadLabel()
        Me.ChannelIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label6 = New Telerik.WinControls.UI.RadLabel()
        Me.TrackingNumberTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label7 = New Telerik.WinControls.UI.RadLabel()
        Me.CarrierCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label8 = New Telerik.WinControls.UI.RadLabel()
        Me.ReasonIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label9 = New Telerik.WinControls.UI.RadLabel()
        Me.MerchandiseStateIdTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label10 = New Telerik.WinControls.UI.RadLabel()
        Me.StatusCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Label11 = New Telerik.WinControls.UI.RadLabel()
        Me.CommentsTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.Label12 = New Telerik.WinControls.UI.RadLabel()
        Me.SourceLBL = New Telerik.WinControls.UI.RadLabel()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.Button2 = New Telerik.WinControls.UI.RadButton()
        Me.Button3 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ReturnIdTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReferenceOrderTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SellerSkuTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChannelIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackingNumberTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CarrierCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReasonIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MerchandiseStateIdTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SourceLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Devolucion:"
        '
        'ReturnIdTXT
        '
        Me.ReturnIdTXT.Location = New System.Drawing.Point(130, 15)
        Me.ReturnIdTXT.Name = "ReturnIdTXT"
        Me.ReturnIdTXT.ReadOnly = True
        Me.ReturnIdTXT.Size = New System.Drawing.Size(341, 20)
        Me.ReturnIdTXT.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 18)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Pedido Canal:"
        '
        'ReferenceOrderTxt
        '
        Me.ReferenceOrderTxt.Location = New System.Drawing.Point(130, 41)
        Me.ReferenceOrderTxt.Name = "ReferenceOrderTxt"
        Me.ReferenceOrderTxt.Size = New System.Drawing.Size(341, 20)
        Me.ReferenceOrderTxt.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 18)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "SKU:"
        '
        'ProductIdTxt
        '
        Me.ProductIdTxt.Location = New System.Drawing.Point(130, 67)
        Me.ProductIdTxt.Name = "ProductIdTxt"
        Me.ProductIdTxt.Size = New System.Drawing.Size(341, 20)
        Me.ProductIdTxt.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 18)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "SellerSku:"
        '
        'SellerSkuTxt
        '
        Me.SellerSkuTxt.Location = New System.Drawing.Point(130, 93)
        Me.SellerSkuTxt.Name = "SellerSkuTxt"
        Me.SellerSkuTxt.Size = New System.Drawing.Size(341, 20)
        Me.SellerSkuTxt.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 18)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Cantidad:"
        '
        'QuantityTxt
        '
        Me.QuantityTxt.Location = New System.Drawing.Point(130, 119)
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.QuantityTxt.Size = New System.Drawing.Size(341, 20)
        Me.QuantityTxt.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 147)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 18)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Canal:"
        '
        'ChannelIdTxt
        '
        Me.ChannelIdTxt.Location = New System.Drawing.Point(130, 145)
        Me.ChannelIdTxt.Name = "ChannelIdTxt"
        Me.ChannelIdTxt.Size = New System.Drawing.Size(341, 20)
        Me.ChannelIdTxt.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 173)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Numero Guia:"
        '
        'TrackingNumberTxt
        '
        Me.TrackingNumberTxt.Location = New System.Drawing.Point(130, 171)
        Me.TrackingNumberTxt.Name = "TrackingNumberTxt"
        Me.TrackingNumberTxt.Size = New System.Drawing.Size(341, 20)
        Me.TrackingNumberTxt.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 199)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 18)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Paqueteria:"
        '
        'CarrierCB
        '
        Me.CarrierCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CarrierCB.Location = New System.Drawing.Point(130, 197)
        Me.CarrierCB.Name = "CarrierCB"
        Me.CarrierCB.Size = New System.Drawing.Size(341, 20)
        Me.CarrierCB.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 225)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 18)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Motivo:"
        '
        'ReasonIdTxt
        '
        Me.ReasonIdTxt.Location = New System.Drawing.Point(130, 223)
        Me.ReasonIdTxt.Name = "ReasonIdTxt"
        Me.ReasonIdTxt.Size = New System.Drawing.Size(341, 20)
        Me.ReasonIdTxt.TabIndex = 17
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 251)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 18)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Estado Mercancia:"
        '
        'MerchandiseStateIdTxt
        '
        Me.MerchandiseStateIdTxt.Location = New System.Drawing.Point(130, 249)
        Me.MerchandiseStateIdTxt.Name = "MerchandiseStateIdTxt"
        Me.MerchandiseStateIdTxt.Size = New System.Drawing.Size(341, 20)
        Me.MerchandiseStateIdTxt.TabIndex = 19
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 277)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 18)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Estatus:"
        '
        'StatusCB
        '
        Me.StatusCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.StatusCB.Location = New System.Drawing.Point(130, 275)
        Me.StatusCB.Name = "StatusCB"
        Me.StatusCB.Size = New System.Drawing.Size(341, 20)
        Me.StatusCB.TabIndex = 21
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(12, 303)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 18)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Comentarios:"
        '
        'CommentsTxt
        '
        Me.CommentsTxt.Location = New System.Drawing.Point(130, 301)
        Me.CommentsTxt.Multiline = True
        Me.CommentsTxt.Name = "CommentsTxt"
        Me.CommentsTxt.Size = New System.Drawing.Size(341, 60)
        Me.CommentsTxt.TabIndex = 23
        '
        'SourceLBL
        '
        Me.SourceLBL.Location = New System.Drawing.Point(12, 370)
        Me.SourceLBL.Name = "SourceLBL"
        Me.SourceLBL.Size = New System.Drawing.Size(12, 18)
        Me.SourceLBL.TabIndex = 24
        Me.SourceLBL.Text = "0"
        Me.SourceLBL.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 392)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(483, 57)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(396, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Guardar"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(270, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Cambiar Estatus"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 22)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Cerrar"
        '
        'ReturnsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(483, 449)
        Me.Controls.Add(Me.ReturnIdTXT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReferenceOrderTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ProductIdTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SellerSkuTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.QuantityTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ChannelIdTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TrackingNumberTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CarrierCB)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.ReasonIdTxt)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.MerchandiseStateIdTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.StatusCB)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.CommentsTxt)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.SourceLBL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ReturnsForm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Devolucion"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ReturnIdTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReferenceOrderTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SellerSkuTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChannelIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackingNumberTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CarrierCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReasonIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MerchandiseStateIdTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SourceLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ReturnIdTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ReferenceOrderTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SellerSkuTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ChannelIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TrackingNumberTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label7 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CarrierCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label8 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ReasonIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label9 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MerchandiseStateIdTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label10 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents StatusCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Label11 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommentsTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Label12 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SourceLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button3 As Telerik.WinControls.UI.RadButton
End Class
