<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseInventoryList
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
        Me.TxtSearch = New Telerik.WinControls.UI.RadTextBox()
        Me.BtnSearch = New Telerik.WinControls.UI.RadButton()
        Me.BtnStockLocation = New Telerik.WinControls.UI.RadButton()
        Me.BtnStockUpdateCSV = New Telerik.WinControls.UI.RadButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TxtSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnStockLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnStockUpdateCSV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(12, 14)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(120, 18)
        Me.RadLabel1.TabIndex = 0
        Me.RadLabel1.Text = "SKU / SellerSKU / Item"
        '
        'TxtSearch
        '
        Me.TxtSearch.Location = New System.Drawing.Point(140, 12)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(250, 20)
        Me.TxtSearch.TabIndex = 1
        '
        'BtnSearch
        '
        Me.BtnSearch.Location = New System.Drawing.Point(400, 10)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(90, 24)
        Me.BtnSearch.TabIndex = 2
        Me.BtnSearch.Text = "Buscar"
        '
        'BtnStockLocation
        '
        Me.BtnStockLocation.Location = New System.Drawing.Point(500, 10)
        Me.BtnStockLocation.Name = "BtnStockLocation"
        Me.BtnStockLocation.Size = New System.Drawing.Size(120, 24)
        Me.BtnStockLocation.TabIndex = 3
        Me.BtnStockLocation.Text = "Stock x Ubicacion"
        '
        'BtnStockUpdateCSV
        '
        Me.BtnStockUpdateCSV.Location = New System.Drawing.Point(630, 10)
        Me.BtnStockUpdateCSV.Name = "BtnStockUpdateCSV"
        Me.BtnStockUpdateCSV.Size = New System.Drawing.Size(140, 24)
        Me.BtnStockUpdateCSV.TabIndex = 4
        Me.BtnStockUpdateCSV.Text = "Actualizar desde Excel"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 44)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(776, 394)
        Me.DataGridView1.TabIndex = 5
        '
        'WarehouseInventoryList
        '
        Me.AcceptButton = Me.BtnSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.BtnStockUpdateCSV)
        Me.Controls.Add(Me.BtnStockLocation)
        Me.Controls.Add(Me.BtnSearch)
        Me.Controls.Add(Me.TxtSearch)
        Me.Controls.Add(Me.RadLabel1)
        Me.Name = "WarehouseInventoryList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Inventario"
        Me.ThemeName = "Fluent"
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TxtSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnStockLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnStockUpdateCSV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents TxtSearch As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BtnSearch As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnStockLocation As Telerik.WinControls.UI.RadButton
    Friend WithEvents BtnStockUpdateCSV As Telerik.WinControls.UI.RadButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
