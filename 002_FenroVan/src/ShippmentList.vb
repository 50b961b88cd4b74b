Imports MerchantBLLWPF.Modelos
Imports MerchantBLLWPF.wsRedPack
Imports MySqlConnector
Imports Newtonsoft.Json

''' <summary>
''' Creacion de Envios. 
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ShippmentList
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' InitializeComponent creates every control field declared below, so it must run before any
    ''' event handler touches them; the Load handler then fills the warehouse drop-down.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose(True) call, and only when it
            ' exists.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShippmentList))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SourceLbl = New Telerik.WinControls.UI.RadLabel()
        Me.ProductIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.WarehouseIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.SaleOrderIdLbl = New Telerik.WinControls.UI.RadLabel()
        Me.Label1 = New Telerik.WinControls.UI.RadLabel()
        Me.ShipmentFormCB = New Telerik.WinControls.UI.RadDropDownList()
        Me.btnCreateLabel = New Telerik.WinControls.UI.RadButton()
        Me.Button1 = New Telerik.WinControls.UI.RadButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewSrEnvios = New System.Windows.Forms.DataGridView()
        Me.chk = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.provider = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.service_level_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.days = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.total_pricing = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SourceLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WarehouseIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaleOrderIdLbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShipmentFormCB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnCreateLabel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewSrEnvios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SourceLbl)
        Me.GroupBox1.Controls.Add(Me.ProductIdLbl)
        Me.GroupBox1.Controls.Add(Me.WarehouseIdLbl)
        Me.GroupBox1.Controls.Add(Me.SaleOrderIdLbl)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ShipmentFormCB)
        Me.GroupBox1.Controls.Add(Me.btnCreateLabel)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 47)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'SourceLbl
        '
        Me.SourceLbl.Location = New System.Drawing.Point(293, 17)
        Me.SourceLbl.Name = "SourceLbl"
        Me.SourceLbl.Size = New System.Drawing.Size(12, 18)
        Me.SourceLbl.TabIndex = 7
        Me.SourceLbl.Text = "0"
        '
        'ProductIdLbl
        '
        Me.ProductIdLbl.Location = New System.Drawing.Point(218, 17)
        Me.ProductIdLbl.Name = "ProductIdLbl"
        Me.ProductIdLbl.Size = New System.Drawing.Size(12, 18)
        Me.ProductIdLbl.TabIndex = 6
        Me.ProductIdLbl.Text = "0"
        Me.ProductIdLbl.Visible = False
        '
        'WarehouseIdLbl
        '
        Me.WarehouseIdLbl.Location = New System.Drawing.Point(199, 17)
        Me.WarehouseIdLbl.Name = "WarehouseIdLbl"
        Me.WarehouseIdLbl.Size = New System.Drawing.Size(12, 18)
        Me.WarehouseIdLbl.TabIndex = 5
        Me.WarehouseIdLbl.Text = "0"
        Me.WarehouseIdLbl.Visible = False
        '
        'SaleOrderIdLbl
        '
        Me.SaleOrderIdLbl.Location = New System.Drawing.Point(180, 17)
        Me.SaleOrderIdLbl.Name = "SaleOrderIdLbl"
        Me.SaleOrderIdLbl.Size = New System.Drawing.Size(12, 18)
        Me.SaleOrderIdLbl.TabIndex = 4
        Me.SaleOrderIdLbl.Text = "0"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 18)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Origen:"
        '
        'ShipmentFormCB
        '
        Me.ShipmentFormCB.DropDownAnimationEnabled = True
        Me.ShipmentFormCB.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
        Me.ShipmentFormCB.Location = New System.Drawing.Point(53, 14)
        Me.ShipmentFormCB.Name = "ShipmentFormCB"
        Me.ShipmentFormCB.Size = New System.Drawing.Size(121, 20)
        Me.ShipmentFormCB.TabIndex = 2
        '
        'btnCreateLabel
        '
        Me.btnCreateLabel.Location = New System.Drawing.Point(457, 12)
        Me.btnCreateLabel.Name = "btnCreateLabel"
        Me.btnCreateLabel.Size = New System.Drawing.Size(75, 23)
        Me.btnCreateLabel.TabIndex = 1
        Me.btnCreateLabel.Text = "Crear Guia"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(376, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Cotizar"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridViewSrEnvios)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(544, 181)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resultados: 0"
        '
        'DataGridViewSrEnvios
        '
        Me.DataGridViewSrEnvios.AllowUserToAddRows = False
        Me.DataGridViewSrEnvios.AllowUserToDeleteRows = False
        Me.DataGridViewSrEnvios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewSrEnvios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chk, Me.provider, Me.service_level_name, Me.days, Me.total_pricing, Me.id_rate})
        Me.DataGridViewSrEnvios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSrEnvios.Location = New System.Drawing.Point(3, 20)
        Me.DataGridViewSrEnvios.Name = "DataGridViewSrEnvios"
        Me.DataGridViewSrEnvios.Size = New System.Drawing.Size(538, 158)
        Me.DataGridViewSrEnvios.TabIndex = 0
        '
        'chk
        '
        Me.chk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.chk.HeaderText = "chk"
        Me.chk.Name = "chk"
        Me.chk.Width = 33
        '
        'provider
        '
        Me.provider.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.provider.HeaderText = "Proveedor"
        Me.provider.Name = "provider"
        Me.provider.ReadOnly = True
        Me.provider.Width = 94
        '
        'service_level_name
        '
        Me.service_level_name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.service_level_name.HeaderText = "Servicio"
        Me.service_level_name.Name = "service_level_name"
        Me.service_level_name.ReadOnly = True
        Me.service_level_name.Width = 78
        '
        'days
        '
        Me.days.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.days.HeaderText = "Dias"
        Me.days.Name = "days"
        Me.days.ReadOnly = True
        Me.days.Width = 58
        '
        'total_pricing
        '
        Me.total_pricing.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.total_pricing.HeaderText = "Precio"
        Me.total_pricing.Name = "total_pricing"
        Me.total_pricing.ReadOnly = True
        Me.total_pricing.Width = 69
        '
        'id_rate
        '
        Me.id_rate.HeaderText = "id_rate"
        Me.id_rate.Name = "id_rate"
        Me.id_rate.ReadOnly = True
        '
        'ShippmentList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(544, 228)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ShippmentList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Creacion de Envios"
        Me.ThemeName = "Fluent"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SourceLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProductIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WarehouseIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaleOrderIdLbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShipmentFormCB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnCreateLabel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewSrEnvios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses, such as Button1.Click, attach to these fields.
    ''' </summary>
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnCreateLabel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Button1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents GroupBox2 As GroupBox
    ''' <summary>
    ''' Each carrier quote appends rows to this grid, and its columns run chk, provider,
    ''' service_level_name, days, total_pricing, id_rate.
    ''' </summary>
    Friend WithEvents DataGridViewSrEnvios As DataGridView
    Friend WithEvents Label1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ShipmentFormCB As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' ProductIdLbl is hidden, but its Text is parsed with CInt as the product id in Button1_Click.
    ''' </summary>
    Friend WithEvents ProductIdLbl As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WarehouseIdLbl As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' SaleOrderIdLbl's Text is parsed with CInt as the sales order id, and it is also passed as a
    ''' string to the iEnvios and RedPack quotes.
    ''' </summary>
    Friend WithEvents SaleOrderIdLbl As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' chk is the only editable column, since every other column is set ReadOnly.
    ''' </summary>
    Friend WithEvents chk As DataGridViewCheckBoxColumn
    Friend WithEvents provider As DataGridViewTextBoxColumn
    Friend WithEvents service_level_name As DataGridViewTextBoxColumn
    Friend WithEvents days As DataGridViewTextBoxColumn
    Friend WithEvents total_pricing As DataGridViewTextBoxColumn
    Friend WithEvents id_rate As DataGridViewTextBoxColumn
    Friend WithEvents SourceLbl As Telerik.WinControls.UI.RadLabel

    '' <Global>
    Dim Folio As Integer
    Dim folioredpack As Integer
    Dim guia As Guia
    ''' <summary>
    ''' The field initializer runs once per form, so every quote click reuses this same clsFedex
    ''' instance.
    ''' </summary>
    Dim modelofedex As New clsFedex
    '' </Global>

    ''' <summary>
    ''' Logica para inicializar valores de informacion seleccionada.
    ''' </summary>
    ''' <param name="sender">Objeto que hace referencia al formulario.</param>
    ''' <param name="e">Evento Load del formulario.</param>
    ''' <remarks></remarks>
    Private Sub SrEnviosShipmentList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '' <Shipment_Form>
        Dim mySqlCommand1 As New MySqlCommand With {
            .CommandText = "select warehouse_id,reference from warehouse where warehouse_type_id =1 and active = 1 order by warehouse_id"
        }
        ' The query keeps only rows with warehouse_type_id 1 and active 1, ordered by
        ' warehouse_id, and the preselected index below depends on that order.
        Dim dt As DataTable = ModelMain._GetDataTable(mySqlCommand1)
        With ShipmentFormCB
            ' The user sees each reference, while SelectedValue returns warehouse_id, which
            ' Button1_Click parses as the origin warehouse.
            .DataSource = dt
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
            ' Preselects the third active warehouse, ordered by warehouse_id, when at least three
            ' rows are returned.
            If dt IsNot Nothing AndAlso dt.Rows.Count > 2 Then
                .SelectedIndex = 2
            End If
        End With
        '' </Shipment_Form>

    End Sub

    ''' <summary>
    ''' Cotizacion con las paqueteras ante un click en el boton Cotizar.
    ''' </summary>
    ''' <param name="sender">Objeto que hace referencia al boton Cotizar. </param>
    ''' <param name="e">Evento Click en el boton Cotizar.</param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Clear the previous quote first, so the empty-result check and the cheapest pick below
        ' only see rows from this click.
        DataGridViewSrEnvios.Rows.Clear()

        ' There is one command per lookup: origin warehouse, destination order header and product.
        Dim mySqlCommand As New MySqlCommand
        Dim mySqlCommand2 As New MySqlCommand
        Dim mySqlCommand3 As New MySqlCommand

        Dim ds1 As DataSet 'WarehouseID.
        Dim ds2 As DataSet 'OrderSaleID.
        Dim ds3 As DataSet 'ProductID.

        ' The id labels default to "0" and must be filled before quoting. With an id of 0 the
        ' lookups match no rows. Non-numeric text makes CInt throw an InvalidCastException.
        Dim salesOrderId As Integer = CInt(SaleOrderIdLbl.Text)
        ' If no warehouse is selected, SelectedValue is Nothing and ToString throws a
        ' NullReferenceException.
        Dim warehouseID As Integer = CInt(ShipmentFormCB.SelectedValue.ToString)
        Dim ProductID As Integer = CInt(ProductIdLbl.Text)

        ' The ids are Integers joined straight into the SQL text, so a warehouseID of 5 gives
        ' "select * from warehouse where warehouse_id = 5;".
        mySqlCommand.CommandText = "select * from warehouse where warehouse_id = " & warehouseID & ";"
        mySqlCommand3.CommandText = "select product_id,seller_sku,product_name,weight,height,width,length,category_id, product_real_cost from product where product_id = " & ProductID & ";"

        ' The destination address, phone, shipping cost and totals are read from the order header,
        ' with column names used exactly as the table defines them.
        mySqlCommand2.CommandText =
            "SELECT
            a.sale_order_id,
            a.shipping_recipient,
            a.shipping_address1,
            a.shipping_address2,
            a.shipping_city,
            a.shipping_state,
            a.shippinig_statecode,
            a.shipping_zipcode,
            a.shipping_neighborhood,
            a.shipping_municipality,
            a.shipping_phone,
            a.shipping_cost,
            a.comments,
            a.total_price_tax_inc
            FROM
            sale_order_header AS a
            WHERE
            a.sale_order_id = " & salesOrderId & ";"

        ' Every quote below reads Tables(0) of these sets, so an id with no match passes an empty
        ' table instead of failing here.
        ds1 = ModelMain._GetDataSet(mySqlCommand, "info_from")
        ' The set names tie each result to its role: "info_from" is the origin (ds1),
        ' "info_product" is the product (ds3) and "info_to" is the destination (ds2).
        ds3 = ModelMain._GetDataSet(mySqlCommand3, "info_product")
        ds2 = ModelMain._GetDataSet(mySqlCommand2, "info_to")

        ' Each carrier call appends its own rows to the grid, so this order is also the row order
        ' shown.
        _srenvios_shipments(ds2, ds1, ds3)
        ' This quote and the next two take Tables(0), while _srenvios_shipments and
        ' _99Minutos_shipments take whole DataSets, but every call passes destination, origin,
        ' product in that order.
        _fedex_quote(ds2.Tables(0), ds1.Tables(0), ds3.Tables(0))
        ' iEnvios and RedPack also receive the sales order id as a string, converted with CStr
        ' from the parsed Integer.
        _iEnvios_quote(CStr(salesOrderId), ds2.Tables(0), ds1.Tables(0), ds3.Tables(0))
        RedPack_Quote(CStr(salesOrderId), ds2.Tables(0), ds1.Tables(0), ds3.Tables(0))
        _99Minutos_shipments(ds2, ds1, ds3)

        ' A count of zero means no carrier added a row for this order.
        If DataGridViewSrEnvios.Rows.Count = 0 Then
            ' The message does not end the method, so _getCheaper still runs on the empty grid.
            Telerik.WinControls.RadMessageBox.Show("No se encontro cobertura en ninguna paquetera.", "Pedido sin cobertura", MessageBoxButtons.OK, Telerik.WinControls.RadMessageIcon.Exclamation)
        End If

        ' Runs only after every carrier has added its rows, so the cheapest option is chosen
        ' across all of them.
        _getCheaper()

    End Sub

End Class
