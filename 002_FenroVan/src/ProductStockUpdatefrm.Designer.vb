<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProductStockUpdatefrm
    Inherits Telerik.WinControls.UI.RadForm

    'Form sobrescribe a Dispose para limpiar la lista de componentes.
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.ProductIDLBL = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.WarehouseCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.LocationCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.QuantityTxt = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.ReasonCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.CommentsTXT = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnSave = New Telerik.WinControls.UI.RadButton()
        Me.BtnClose = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIDLBL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarehouseCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocationCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReasonCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 14)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "SKU"
        '
        'ProductIDLBL
        '
        Me.ProductIDLBL.Location = New System.Drawing.Point(110, 14)
        Me.ProductIDLBL.Name = "ProductIDLBL"
        Me.ProductIDLBL.Size = New System.Drawing.Size(250, 18)
        Me.ProductIDLBL.TabIndex = 1
        Me.ProductIDLBL.Text = "0"
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(12, 42)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel2.TabIndex = 2
        Me.RadLabel2.Text = "Almacen"
        '
        'WarehouseCB
        '
        Me.WarehouseCB.DropDownAnimationEnabled = True
        Me.WarehouseCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.WarehouseCB.Location = New System.Drawing.Point(110, 40)
        Me.WarehouseCB.Name = "WarehouseCB"
        Me.WarehouseCB.Size = New System.Drawing.Size(250, 20)
        Me.WarehouseCB.TabIndex = 3
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(12, 70)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel3.TabIndex = 4
        Me.RadLabel3.Text = "Ubicacion"
        '
        'LocationCB
        '
        Me.LocationCB.DropDownAnimationEnabled = True
        Me.LocationCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.LocationCB.Location = New System.Drawing.Point(110, 68)
        Me.LocationCB.Name = "LocationCB"
        Me.LocationCB.Size = New System.Drawing.Size(250, 20)
        Me.LocationCB.TabIndex = 5
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(12, 98)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel4.TabIndex = 6
        Me.RadLabel4.Text = "Nuevo Stock"
        '
        'QuantityTxt
        '
        Me.QuantityTxt.Location = New System.Drawing.Point(110, 96)
        Me.QuantityTxt.Name = "QuantityTxt"
        Me.QuantityTxt.Size = New System.Drawing.Size(100, 20)
        Me.QuantityTxt.TabIndex = 7
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(12, 126)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel5.TabIndex = 8
        Me.RadLabel5.Text = "Razon"
        '
        'ReasonCB
        '
        Me.ReasonCB.DropDownAnimationEnabled = True
        Me.ReasonCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ReasonCB.Location = New System.Drawing.Point(110, 124)
        Me.ReasonCB.Name = "ReasonCB"
        Me.ReasonCB.Size = New System.Drawing.Size(250, 20)
        Me.ReasonCB.TabIndex = 9
        '
        'RadLabel6
        '
        Me.RadLabel6.Location = New System.Drawing.Point(12, 154)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel6.TabIndex = 10
        Me.RadLabel6.Text = "Comentarios"
        '
        'CommentsTXT
        '
        Me.CommentsTXT.Location = New System.Drawing.Point(110, 152)
        Me.CommentsTXT.Name = "CommentsTXT"
        Me.CommentsTXT.Size = New System.Drawing.Size(250, 20)
        Me.CommentsTXT.TabIndex = 11
        '
        'BtnSave
        '
        Me.BtnSave.Location = New System.Drawing.Point(110, 184)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(110, 24)
        Me.BtnSave.TabIndex = 12
        Me.BtnSave.Text = "Aplicar"
        '
        'BtnClose
        '
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(250, 184)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(110, 24)
        Me.BtnClose.TabIndex = 13
        Me.BtnClose.Text = "Cerrar"
        '
        'ProductStockUpdatefrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(380, 222)
        Me.Controls.Add(Me.BtnClose)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.CommentsTXT)
        Me.Controls.Add(Me.RadLabel6)
        Me.Controls.Add(Me.ReasonCB)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.QuantityTxt)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.LocationCB)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.WarehouseCB)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.ProductIDLBL)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "ProductStockUpdatefrm"
        Me.RootElement.ApplyShapeToControl = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajuste de Inventario"
        Me.ThemeName = "Fluent"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIDLBL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarehouseCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocationCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QuantityTxt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReasonCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommentsTXT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProductIDLBL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WarehouseCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LocationCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QuantityTxt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadLabel5 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ReasonCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel6 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CommentsTXT As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnClose As Telerik.WinControls.UI.RadButton
End Class
