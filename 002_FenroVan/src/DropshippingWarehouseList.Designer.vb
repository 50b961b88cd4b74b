<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DropshippingWarehouseList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DropshippingWarehouseList))
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.WarehouseIdCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarehouseIdCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Selecciona Almacen:"
        '
        'WarehouseIdCB
        '
        Me.WarehouseIdCB.DropDownAnimationEnabled = True
        Me.WarehouseIdCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.WarehouseIdCB.Location = New System.Drawing.Point(25, 32)
        Me.WarehouseIdCB.Name = "WarehouseIdCB"
        Me.WarehouseIdCB.Size = New System.Drawing.Size(121, 20)
        Me.WarehouseIdCB.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(48, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Aceptar"
        '
        'DropshippingWarehouseList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(177, 95)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.WarehouseIdCB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DropshippingWarehouseList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Almacen"
        Me.ThemeName = "Fluent"
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarehouseIdCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WarehouseIdCB As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
End Class
