<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseKardex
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
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.TxtProductId = New Telerik.WinControls.UI.RadTextBox()
        Me.CBMoveType = New Telerik.WinControls.UI.RadDropDownList()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.BtnSearch = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtProductId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CBMoveType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSearch, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TxtProductId
        '
        Me.TxtProductId.Location = New System.Drawing.Point(110, 12)
        Me.TxtProductId.Name = "TxtProductId"
        Me.TxtProductId.Size = New System.Drawing.Size(180, 20)
        Me.TxtProductId.TabIndex = 1
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(12, 42)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel2.TabIndex = 2
        Me.RadLabel2.Text = "Movimiento"
        '
        'CBMoveType
        '
        Me.CBMoveType.DropDownAnimationEnabled = True
        Me.CBMoveType.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.CBMoveType.Location = New System.Drawing.Point(110, 40)
        Me.CBMoveType.Name = "CBMoveType"
        Me.CBMoveType.Size = New System.Drawing.Size(180, 20)
        Me.CBMoveType.TabIndex = 3
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(12, 70)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel3.TabIndex = 4
        Me.RadLabel3.Text = "Fecha Inicio"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(110, 68)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(180, 20)
        Me.DateTimePicker1.TabIndex = 5
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(12, 98)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(90, 18)
        Me.RadLabel4.TabIndex = 6
        Me.RadLabel4.Text = "Fecha Final"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(110, 96)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(180, 20)
        Me.DateTimePicker2.TabIndex = 7
        '
        'BtnSearch
        '
        Me.BtnSearch.Location = New System.Drawing.Point(110, 128)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(110, 24)
        Me.BtnSearch.TabIndex = 8
        Me.BtnSearch.Text = "Consultar"
        '
        'WarehouseKardex
        '
        Me.AcceptButton = Me.BtnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(310, 166)
        Me.Controls.Add(Me.BtnSearch)
        Me.Controls.Add(Me.DateTimePicker2)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.CBMoveType)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.TxtProductId)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "WarehouseKardex"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Kardex"
        Me.ThemeName = "Fluent"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtProductId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CBMoveType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtProductId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CBMoveType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnSearch As Telerik.WinControls.UI.RadButton
End Class
