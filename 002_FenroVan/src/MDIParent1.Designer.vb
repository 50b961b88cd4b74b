<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIParent1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIParent1))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.VentasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasNuevaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasInventarioenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CotizaEnviosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuevoProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogoListaPublicacionesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MercadolibreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PedidosPendientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasNuevaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasListadoComprasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoDeComprasDropToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasListadoVentasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseReturnsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrazabilidadInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnticiposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacoraVentasBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FacturasProveedorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotaDeCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotaDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConciliaciónFacturaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServicioAClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSSaleOrderListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturnListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnviosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReembolsos = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNuevoReembolso = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListadoReembolsos = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseSalidasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidasSalidasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SalidasSalidasXAlmacenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PickingListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseIngresosMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepcionOCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseEmpaqueMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpaqueSevillaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpaqueBetaMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseEmbarqueMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmbarqueNuevoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.WarehouseReturnsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BusquedaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoDevolucionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecepcionPaquetesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecibirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDevolucionesBeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuListadoDevolucionesBeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNuevoRecepcionDevolucionesBeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRecepcionDevolucionesBeta = New System.Windows.Forms.ToolStripMenuItem()
        Me.WarehouseTransferenciasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferenciasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlDeInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenInventarioInventarioMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenInventarioTrazabilidadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteXUbicacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KardexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConfiguracionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicacionesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CronjobsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignadorCTIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmpresasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDeProductoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDeSOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CanalesDeVentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FormasDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDeEnvioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstatusSOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiposDeImpuestoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComprasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiposPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProveedoresToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CompañiasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstatusPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TiposDeImpuestoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlmacenesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UbicacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDeUbicacionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDeMovimientoStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EstatusDeMovimientosStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsuariosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacorasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacoraDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacoraComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BitacoraCTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.MDIStatus_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UserEmail_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UserID_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MDIMessage_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.AlphaLevelLBL = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Pais = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MDIVersion_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VentasMenuItem, Me.CatalogoToolStripMenuItem1, Me.ComprasMenuItem, Me.FacturacionToolStripMenuItem, Me.ServicioAClientesToolStripMenuItem, Me.AlmacenToolStripMenuItem, Me.AdminToolStripMenuItem, Me.BitacorasToolStripMenuItem, Me.VersionToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(840, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'VentasMenuItem
        '
        Me.VentasMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VentasNuevaMenuItem, Me.VentasInventarioenuItem, Me.CotizaEnviosToolStripMenuItem})
        Me.VentasMenuItem.Name = "VentasMenuItem"
        Me.VentasMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.VentasMenuItem.Text = "Ventas"
        '
        'VentasNuevaMenuItem
        '
        Me.VentasNuevaMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VentasNuevaMenuItem.Name = "VentasNuevaMenuItem"
        Me.VentasNuevaMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.VentasNuevaMenuItem.Text = "Nueva"
        '
        'VentasInventarioenuItem
        '
        Me.VentasInventarioenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VentasInventarioenuItem.Name = "VentasInventarioenuItem"
        Me.VentasInventarioenuItem.Size = New System.Drawing.Size(144, 22)
        Me.VentasInventarioenuItem.Text = "Inventario"
        '
        'CotizaEnviosToolStripMenuItem
        '
        Me.CotizaEnviosToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CotizaEnviosToolStripMenuItem.Name = "CotizaEnviosToolStripMenuItem"
        Me.CotizaEnviosToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.CotizaEnviosToolStripMenuItem.Text = "Cotiza Envios"
        '
        'CatalogoToolStripMenuItem1
        '
        Me.CatalogoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoProductoToolStripMenuItem, Me.CatalogoListaPublicacionesMenuItem, Me.PedidosPendientesToolStripMenuItem})
        Me.CatalogoToolStripMenuItem1.Name = "CatalogoToolStripMenuItem1"
        Me.CatalogoToolStripMenuItem1.Size = New System.Drawing.Size(67, 20)
        Me.CatalogoToolStripMenuItem1.Text = "Catalogo"
        '
        'NuevoProductoToolStripMenuItem
        '
        Me.NuevoProductoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NuevoProductoToolStripMenuItem.Name = "NuevoProductoToolStripMenuItem"
        Me.NuevoProductoToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.NuevoProductoToolStripMenuItem.Text = "Nuevo Producto"
        '
        'CatalogoListaPublicacionesMenuItem
        '
        Me.CatalogoListaPublicacionesMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CatalogoListaPublicacionesMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MercadolibreToolStripMenuItem})
        Me.CatalogoListaPublicacionesMenuItem.Name = "CatalogoListaPublicacionesMenuItem"
        Me.CatalogoListaPublicacionesMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.CatalogoListaPublicacionesMenuItem.Text = "Lista Publicaciones"
        '
        'MercadolibreToolStripMenuItem
        '
        Me.MercadolibreToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MercadolibreToolStripMenuItem.Name = "MercadolibreToolStripMenuItem"
        Me.MercadolibreToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.MercadolibreToolStripMenuItem.Text = "Mercadolibre"
        '
        'PedidosPendientesToolStripMenuItem
        '
        Me.PedidosPendientesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PedidosPendientesToolStripMenuItem.Name = "PedidosPendientesToolStripMenuItem"
        Me.PedidosPendientesToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.PedidosPendientesToolStripMenuItem.Text = "Pedidos Pendientes"
        '
        'ComprasMenuItem
        '
        Me.ComprasMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComprasNuevaMenuItem, Me.ComprasListadoComprasMenuItem, Me.ListadoDeComprasDropToolStripMenuItem, Me.ComprasListadoVentasMenuItem, Me.PurchaseReturnsMenuItem, Me.InventarioToolStripMenuItem, Me.TrazabilidadInventarioToolStripMenuItem})
        Me.ComprasMenuItem.Name = "ComprasMenuItem"
        Me.ComprasMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.ComprasMenuItem.Text = "Compras"
        '
        'ComprasNuevaMenuItem
        '
        Me.ComprasNuevaMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComprasNuevaMenuItem.Name = "ComprasNuevaMenuItem"
        Me.ComprasNuevaMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ComprasNuevaMenuItem.Text = "Nueva"
        '
        'ComprasListadoComprasMenuItem
        '
        Me.ComprasListadoComprasMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComprasListadoComprasMenuItem.Name = "ComprasListadoComprasMenuItem"
        Me.ComprasListadoComprasMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ComprasListadoComprasMenuItem.Text = "Listado de Compras"
        '
        'ListadoDeComprasDropToolStripMenuItem
        '
        Me.ListadoDeComprasDropToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListadoDeComprasDropToolStripMenuItem.Name = "ListadoDeComprasDropToolStripMenuItem"
        Me.ListadoDeComprasDropToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ListadoDeComprasDropToolStripMenuItem.Text = "Listado de Compras Drop"
        '
        'ComprasListadoVentasMenuItem
        '
        Me.ComprasListadoVentasMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComprasListadoVentasMenuItem.Name = "ComprasListadoVentasMenuItem"
        Me.ComprasListadoVentasMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ComprasListadoVentasMenuItem.Text = "Lista de Ventas"
        '
        'PurchaseReturnsMenuItem
        '
        Me.PurchaseReturnsMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PurchaseReturnsMenuItem.Name = "PurchaseReturnsMenuItem"
        Me.PurchaseReturnsMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.PurchaseReturnsMenuItem.Text = "Devoluciones"
        '
        'InventarioToolStripMenuItem
        '
        Me.InventarioToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.InventarioToolStripMenuItem.Name = "InventarioToolStripMenuItem"
        Me.InventarioToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.InventarioToolStripMenuItem.Text = "Inventario"
        '
        'TrazabilidadInventarioToolStripMenuItem
        '
        Me.TrazabilidadInventarioToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TrazabilidadInventarioToolStripMenuItem.Name = "TrazabilidadInventarioToolStripMenuItem"
        Me.TrazabilidadInventarioToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.TrazabilidadInventarioToolStripMenuItem.Text = "Trazabilidad Stock"
        '
        'FacturacionToolStripMenuItem
        '
        Me.FacturacionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnticiposToolStripMenuItem, Me.BitacoraVentasBalanceToolStripMenuItem, Me.FacturasProveedorToolStripMenuItem, Me.NotaDeCreditoToolStripMenuItem, Me.NotaDePagoToolStripMenuItem, Me.ConciliaciónFacturaciónToolStripMenuItem})
        Me.FacturacionToolStripMenuItem.Name = "FacturacionToolStripMenuItem"
        Me.FacturacionToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.FacturacionToolStripMenuItem.Text = "Contabilidad"
        '
        'AnticiposToolStripMenuItem
        '
        Me.AnticiposToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AnticiposToolStripMenuItem.Name = "AnticiposToolStripMenuItem"
        Me.AnticiposToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AnticiposToolStripMenuItem.Text = "Anticipos"
        '
        'BitacoraVentasBalanceToolStripMenuItem
        '
        Me.BitacoraVentasBalanceToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BitacoraVentasBalanceToolStripMenuItem.Name = "BitacoraVentasBalanceToolStripMenuItem"
        Me.BitacoraVentasBalanceToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.BitacoraVentasBalanceToolStripMenuItem.Text = "Bitacora Ventas Balance"
        '
        'FacturasProveedorToolStripMenuItem
        '
        Me.FacturasProveedorToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FacturasProveedorToolStripMenuItem.Name = "FacturasProveedorToolStripMenuItem"
        Me.FacturasProveedorToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.FacturasProveedorToolStripMenuItem.Text = "Cuentas por Pagar"
        '
        'NotaDeCreditoToolStripMenuItem
        '
        Me.NotaDeCreditoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotaDeCreditoToolStripMenuItem.Name = "NotaDeCreditoToolStripMenuItem"
        Me.NotaDeCreditoToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.NotaDeCreditoToolStripMenuItem.Text = "Nota de Credito"
        '
        'NotaDePagoToolStripMenuItem
        '
        Me.NotaDePagoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotaDePagoToolStripMenuItem.Name = "NotaDePagoToolStripMenuItem"
        Me.NotaDePagoToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.NotaDePagoToolStripMenuItem.Text = "Pagos"
        '
        'ConciliaciónFacturaciónToolStripMenuItem
        '
        Me.ConciliaciónFacturaciónToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ConciliaciónFacturaciónToolStripMenuItem.Name = "ConciliaciónFacturaciónToolStripMenuItem"
        Me.ConciliaciónFacturaciónToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.ConciliaciónFacturaciónToolStripMenuItem.Text = "Conciliación Facturación"
        '
        'ServicioAClientesToolStripMenuItem
        '
        Me.ServicioAClientesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CSSaleOrderListMenuItem, Me.ReturnListMenuItem, Me.EnviosToolStripMenuItem, Me.mnuReembolsos})
        Me.ServicioAClientesToolStripMenuItem.Name = "ServicioAClientesToolStripMenuItem"
        Me.ServicioAClientesToolStripMenuItem.Size = New System.Drawing.Size(114, 20)
        Me.ServicioAClientesToolStripMenuItem.Text = "Servicio a Clientes"
        '
        'CSSaleOrderListMenuItem
        '
        Me.CSSaleOrderListMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CSSaleOrderListMenuItem.Name = "CSSaleOrderListMenuItem"
        Me.CSSaleOrderListMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CSSaleOrderListMenuItem.Text = "Bitacora Ventas SC"
        '
        'ReturnListMenuItem
        '
        Me.ReturnListMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReturnListMenuItem.Name = "ReturnListMenuItem"
        Me.ReturnListMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ReturnListMenuItem.Text = "Listado Devoluciones"
        '
        'EnviosToolStripMenuItem
        '
        Me.EnviosToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EnviosToolStripMenuItem.Name = "EnviosToolStripMenuItem"
        Me.EnviosToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.EnviosToolStripMenuItem.Text = "Cotiza Envios"
        '
        'mnuReembolsos
        '
        Me.mnuReembolsos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuReembolsos.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNuevoReembolso, Me.mnuListadoReembolsos})
        Me.mnuReembolsos.Name = "mnuReembolsos"
        Me.mnuReembolsos.Size = New System.Drawing.Size(186, 22)
        Me.mnuReembolsos.Text = "&Reembolsos"
        '
        'mnuNuevoReembolso
        '
        Me.mnuNuevoReembolso.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuNuevoReembolso.Name = "mnuNuevoReembolso"
        Me.mnuNuevoReembolso.Size = New System.Drawing.Size(171, 22)
        Me.mnuNuevoReembolso.Text = "&Nuevo Reembolso"
        '
        'mnuListadoReembolsos
        '
        Me.mnuListadoReembolsos.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuListadoReembolsos.Name = "mnuListadoReembolsos"
        Me.mnuListadoReembolsos.Size = New System.Drawing.Size(171, 22)
        Me.mnuListadoReembolsos.Text = "&Listado"
        '
        'AlmacenToolStripMenuItem
        '
        Me.AlmacenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WarehouseSalidasMenuItem, Me.WarehouseIngresosMenuItem, Me.WarehouseEmpaqueMenuItem, Me.WarehouseEmbarqueMenuItem, Me.ToolStripSeparator1, Me.WarehouseReturnsMenuItem, Me.mnuDevolucionesBeta, Me.WarehouseTransferenciasMenuItem, Me.ControlDeInventarioToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.ToolStripSeparator2, Me.ConfiguracionToolStripMenuItem, Me.CronjobsToolStripMenuItem})
        Me.AlmacenToolStripMenuItem.Name = "AlmacenToolStripMenuItem"
        Me.AlmacenToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.AlmacenToolStripMenuItem.Text = "Almacen"
        '
        'WarehouseSalidasMenuItem
        '
        Me.WarehouseSalidasMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseSalidasMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SalidasSalidasMenuItem, Me.SalidasSalidasXAlmacenToolStripMenuItem, Me.PickingListToolStripMenuItem})
        Me.WarehouseSalidasMenuItem.Image = My.Resources.Resources.user_suit
        Me.WarehouseSalidasMenuItem.Name = "WarehouseSalidasMenuItem"
        Me.WarehouseSalidasMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseSalidasMenuItem.Text = "Salidas"
        '
        'SalidasSalidasMenuItem
        '
        Me.SalidasSalidasMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalidasSalidasMenuItem.Name = "SalidasSalidasMenuItem"
        Me.SalidasSalidasMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SalidasSalidasMenuItem.Text = "Salidas"
        '
        'SalidasSalidasXAlmacenToolStripMenuItem
        '
        Me.SalidasSalidasXAlmacenToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalidasSalidasXAlmacenToolStripMenuItem.Name = "SalidasSalidasXAlmacenToolStripMenuItem"
        Me.SalidasSalidasXAlmacenToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.SalidasSalidasXAlmacenToolStripMenuItem.Text = "Salidas x Almacen"
        '
        'PickingListToolStripMenuItem
        '
        Me.PickingListToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PickingListToolStripMenuItem.Name = "PickingListToolStripMenuItem"
        Me.PickingListToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.PickingListToolStripMenuItem.Text = "Picking List"
        '
        'WarehouseIngresosMenuItem
        '
        Me.WarehouseIngresosMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseIngresosMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecepcionOCToolStripMenuItem})
        Me.WarehouseIngresosMenuItem.Image = My.Resources.Resources.building_add
        Me.WarehouseIngresosMenuItem.Name = "WarehouseIngresosMenuItem"
        Me.WarehouseIngresosMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseIngresosMenuItem.Text = "Ingresos"
        Me.WarehouseIngresosMenuItem.Visible = False
        '
        'RecepcionOCToolStripMenuItem
        '
        Me.RecepcionOCToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecepcionOCToolStripMenuItem.Name = "RecepcionOCToolStripMenuItem"
        Me.RecepcionOCToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.RecepcionOCToolStripMenuItem.Text = "Recepcion OC"
        '
        'WarehouseEmpaqueMenuItem
        '
        Me.WarehouseEmpaqueMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseEmpaqueMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmpaqueSevillaMenuItem, Me.EmpaqueBetaMenuItem1})
        Me.WarehouseEmpaqueMenuItem.Image = My.Resources.Resources.box
        Me.WarehouseEmpaqueMenuItem.Name = "WarehouseEmpaqueMenuItem"
        Me.WarehouseEmpaqueMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseEmpaqueMenuItem.Text = "Empaque"
        Me.WarehouseEmpaqueMenuItem.Visible = False
        '
        'EmpaqueSevillaMenuItem
        '
        Me.EmpaqueSevillaMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EmpaqueSevillaMenuItem.Name = "EmpaqueSevillaMenuItem"
        Me.EmpaqueSevillaMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.EmpaqueSevillaMenuItem.Text = "Empaque Sevilla"
        '
        'EmpaqueBetaMenuItem1
        '
        Me.EmpaqueBetaMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EmpaqueBetaMenuItem1.Name = "EmpaqueBetaMenuItem1"
        Me.EmpaqueBetaMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.EmpaqueBetaMenuItem1.Text = "Empaque Beta"
        '
        'WarehouseEmbarqueMenuItem
        '
        Me.WarehouseEmbarqueMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseEmbarqueMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmbarqueNuevoToolStripMenuItem, Me.ListadoToolStripMenuItem1})
        Me.WarehouseEmbarqueMenuItem.Image = My.Resources.Resources.lorry
        Me.WarehouseEmbarqueMenuItem.Name = "WarehouseEmbarqueMenuItem"
        Me.WarehouseEmbarqueMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseEmbarqueMenuItem.Text = "Embarque"
        '
        'EmbarqueNuevoToolStripMenuItem
        '
        Me.EmbarqueNuevoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EmbarqueNuevoToolStripMenuItem.Image = My.Resources.Resources.plus_16px
        Me.EmbarqueNuevoToolStripMenuItem.Name = "EmbarqueNuevoToolStripMenuItem"
        Me.EmbarqueNuevoToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.EmbarqueNuevoToolStripMenuItem.Text = "Nuevo"
        '
        'ListadoToolStripMenuItem1
        '
        Me.ListadoToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListadoToolStripMenuItem1.Image = My.Resources.Resources.if_Find_132785
        Me.ListadoToolStripMenuItem1.Name = "ListadoToolStripMenuItem1"
        Me.ListadoToolStripMenuItem1.Size = New System.Drawing.Size(112, 22)
        Me.ListadoToolStripMenuItem1.Text = "Listado"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(183, 6)
        '
        'WarehouseReturnsMenuItem
        '
        Me.WarehouseReturnsMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseReturnsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BusquedaToolStripMenuItem, Me.ListadoDevolucionesToolStripMenuItem, Me.RecepcionPaquetesToolStripMenuItem})
        Me.WarehouseReturnsMenuItem.Image = My.Resources.Resources.arrow_undo
        Me.WarehouseReturnsMenuItem.Name = "WarehouseReturnsMenuItem"
        Me.WarehouseReturnsMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseReturnsMenuItem.Text = "Devoluciones"
        Me.WarehouseReturnsMenuItem.Visible = False
        '
        'BusquedaToolStripMenuItem
        '
        Me.BusquedaToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BusquedaToolStripMenuItem.Name = "BusquedaToolStripMenuItem"
        Me.BusquedaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.BusquedaToolStripMenuItem.Text = "Busqueda"
        '
        'ListadoDevolucionesToolStripMenuItem
        '
        Me.ListadoDevolucionesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListadoDevolucionesToolStripMenuItem.Name = "ListadoDevolucionesToolStripMenuItem"
        Me.ListadoDevolucionesToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ListadoDevolucionesToolStripMenuItem.Text = "Listado Devoluciones"
        '
        'RecepcionPaquetesToolStripMenuItem
        '
        Me.RecepcionPaquetesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecepcionPaquetesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecibirToolStripMenuItem, Me.ListadoToolStripMenuItem2})
        Me.RecepcionPaquetesToolStripMenuItem.Name = "RecepcionPaquetesToolStripMenuItem"
        Me.RecepcionPaquetesToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.RecepcionPaquetesToolStripMenuItem.Text = "Recepcion Paquetes"
        '
        'RecibirToolStripMenuItem
        '
        Me.RecibirToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RecibirToolStripMenuItem.Name = "RecibirToolStripMenuItem"
        Me.RecibirToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.RecibirToolStripMenuItem.Text = "Recibir"
        '
        'ListadoToolStripMenuItem2
        '
        Me.ListadoToolStripMenuItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListadoToolStripMenuItem2.Name = "ListadoToolStripMenuItem2"
        Me.ListadoToolStripMenuItem2.Size = New System.Drawing.Size(112, 22)
        Me.ListadoToolStripMenuItem2.Text = "Listado"
        '
        'mnuDevolucionesBeta
        '
        Me.mnuDevolucionesBeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuDevolucionesBeta.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuListadoDevolucionesBeta, Me.mnuNuevoRecepcionDevolucionesBeta, Me.mnuRecepcionDevolucionesBeta})
        Me.mnuDevolucionesBeta.Image = My.Resources.Resources.arrow_undo
        Me.mnuDevolucionesBeta.Name = "mnuDevolucionesBeta"
        Me.mnuDevolucionesBeta.Size = New System.Drawing.Size(186, 22)
        Me.mnuDevolucionesBeta.Text = "Devoluciones BETA"
        '
        'mnuListadoDevolucionesBeta
        '
        Me.mnuListadoDevolucionesBeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuListadoDevolucionesBeta.Name = "mnuListadoDevolucionesBeta"
        Me.mnuListadoDevolucionesBeta.Size = New System.Drawing.Size(221, 22)
        Me.mnuListadoDevolucionesBeta.Text = "Listado Devoluciones"
        '
        'mnuNuevoRecepcionDevolucionesBeta
        '
        Me.mnuNuevoRecepcionDevolucionesBeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuNuevoRecepcionDevolucionesBeta.Image = My.Resources.Resources.plus_16px
        Me.mnuNuevoRecepcionDevolucionesBeta.Name = "mnuNuevoRecepcionDevolucionesBeta"
        Me.mnuNuevoRecepcionDevolucionesBeta.Size = New System.Drawing.Size(221, 22)
        Me.mnuNuevoRecepcionDevolucionesBeta.Text = "Nuevo Recepcion Paquetes"
        '
        'mnuRecepcionDevolucionesBeta
        '
        Me.mnuRecepcionDevolucionesBeta.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnuRecepcionDevolucionesBeta.Image = My.Resources.Resources.if_Find_132785
        Me.mnuRecepcionDevolucionesBeta.Name = "mnuRecepcionDevolucionesBeta"
        Me.mnuRecepcionDevolucionesBeta.Size = New System.Drawing.Size(221, 22)
        Me.mnuRecepcionDevolucionesBeta.Text = "Listado Recepcion Paquetes"
        '
        'WarehouseTransferenciasMenuItem
        '
        Me.WarehouseTransferenciasMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.WarehouseTransferenciasMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransferenciasToolStripMenuItem, Me.BinTransferToolStripMenuItem})
        Me.WarehouseTransferenciasMenuItem.Image = My.Resources.Resources.arrow_switch
        Me.WarehouseTransferenciasMenuItem.Name = "WarehouseTransferenciasMenuItem"
        Me.WarehouseTransferenciasMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.WarehouseTransferenciasMenuItem.Text = "Transferencias"
        '
        'TransferenciasToolStripMenuItem
        '
        Me.TransferenciasToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TransferenciasToolStripMenuItem.Name = "TransferenciasToolStripMenuItem"
        Me.TransferenciasToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TransferenciasToolStripMenuItem.Text = "Transferencias"
        '
        'BinTransferToolStripMenuItem
        '
        Me.BinTransferToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BinTransferToolStripMenuItem.Name = "BinTransferToolStripMenuItem"
        Me.BinTransferToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.BinTransferToolStripMenuItem.Text = "Bin Transfer"
        '
        'ControlDeInventarioToolStripMenuItem
        '
        Me.ControlDeInventarioToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ControlDeInventarioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlmacenInventarioInventarioMenuItem, Me.AlmacenInventarioTrazabilidadMenuItem, Me.ReporteXUbicacionToolStripMenuItem, Me.KardexToolStripMenuItem})
        Me.ControlDeInventarioToolStripMenuItem.Image = My.Resources.Resources.package
        Me.ControlDeInventarioToolStripMenuItem.Name = "ControlDeInventarioToolStripMenuItem"
        Me.ControlDeInventarioToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ControlDeInventarioToolStripMenuItem.Text = "Control de Inventario"
        '
        'AlmacenInventarioInventarioMenuItem
        '
        Me.AlmacenInventarioInventarioMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AlmacenInventarioInventarioMenuItem.Name = "AlmacenInventarioInventarioMenuItem"
        Me.AlmacenInventarioInventarioMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AlmacenInventarioInventarioMenuItem.Text = "Inventario"
        '
        'AlmacenInventarioTrazabilidadMenuItem
        '
        Me.AlmacenInventarioTrazabilidadMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AlmacenInventarioTrazabilidadMenuItem.Name = "AlmacenInventarioTrazabilidadMenuItem"
        Me.AlmacenInventarioTrazabilidadMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.AlmacenInventarioTrazabilidadMenuItem.Text = "Trazabilidad"
        '
        'ReporteXUbicacionToolStripMenuItem
        '
        Me.ReporteXUbicacionToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReporteXUbicacionToolStripMenuItem.Name = "ReporteXUbicacionToolStripMenuItem"
        Me.ReporteXUbicacionToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ReporteXUbicacionToolStripMenuItem.Text = "Reporte x Ubicacion"
        '
        'KardexToolStripMenuItem
        '
        Me.KardexToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.KardexToolStripMenuItem.Name = "KardexToolStripMenuItem"
        Me.KardexToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.KardexToolStripMenuItem.Text = "Kardex"
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReportesToolStripMenuItem.Image = My.Resources.Resources.report
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ReportesToolStripMenuItem.Text = "Bitacora"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(183, 6)
        '
        'ConfiguracionToolStripMenuItem
        '
        Me.ConfiguracionToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ConfiguracionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlmacenesToolStripMenuItem1, Me.UbicacionesToolStripMenuItem1})
        Me.ConfiguracionToolStripMenuItem.Name = "ConfiguracionToolStripMenuItem"
        Me.ConfiguracionToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ConfiguracionToolStripMenuItem.Text = "Configuracion"
        '
        'AlmacenesToolStripMenuItem1
        '
        Me.AlmacenesToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AlmacenesToolStripMenuItem1.Name = "AlmacenesToolStripMenuItem1"
        Me.AlmacenesToolStripMenuItem1.Size = New System.Drawing.Size(138, 22)
        Me.AlmacenesToolStripMenuItem1.Text = "Almacenes"
        '
        'UbicacionesToolStripMenuItem1
        '
        Me.UbicacionesToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UbicacionesToolStripMenuItem1.Name = "UbicacionesToolStripMenuItem1"
        Me.UbicacionesToolStripMenuItem1.Size = New System.Drawing.Size(138, 22)
        Me.UbicacionesToolStripMenuItem1.Text = "Ubicaciones"
        '
        'CronjobsToolStripMenuItem
        '
        Me.CronjobsToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CronjobsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AsignadorCTIToolStripMenuItem})
        Me.CronjobsToolStripMenuItem.Name = "CronjobsToolStripMenuItem"
        Me.CronjobsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.CronjobsToolStripMenuItem.Text = "Cronjobs"
        Me.CronjobsToolStripMenuItem.Visible = False
        '
        'AsignadorCTIToolStripMenuItem
        '
        Me.AsignadorCTIToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AsignadorCTIToolStripMenuItem.Name = "AsignadorCTIToolStripMenuItem"
        Me.AsignadorCTIToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AsignadorCTIToolStripMenuItem.Text = "Asignador CTI"
        '
        'AdminToolStripMenuItem
        '
        Me.AdminToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CatalogosToolStripMenuItem, Me.UsuariosToolStripMenuItem})
        Me.AdminToolStripMenuItem.Name = "AdminToolStripMenuItem"
        Me.AdminToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.AdminToolStripMenuItem.Text = "Admin"
        '
        'CatalogosToolStripMenuItem
        '
        Me.CatalogosToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CatalogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EmpresasToolStripMenuItem, Me.VentasToolStripMenuItem1, Me.ComprasToolStripMenuItem1, Me.AlmacenToolStripMenuItem1})
        Me.CatalogosToolStripMenuItem.Name = "CatalogosToolStripMenuItem"
        Me.CatalogosToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.CatalogosToolStripMenuItem.Text = "Catalogos"
        '
        'EmpresasToolStripMenuItem
        '
        Me.EmpresasToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EmpresasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProveedoresToolStripMenuItem, Me.TipoDeProductoToolStripMenuItem})
        Me.EmpresasToolStripMenuItem.Name = "EmpresasToolStripMenuItem"
        Me.EmpresasToolStripMenuItem.Size = New System.Drawing.Size(128, 22)
        Me.EmpresasToolStripMenuItem.Text = "Productos"
        '
        'ProveedoresToolStripMenuItem
        '
        Me.ProveedoresToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ProveedoresToolStripMenuItem.Name = "ProveedoresToolStripMenuItem"
        Me.ProveedoresToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ProveedoresToolStripMenuItem.Text = "Proveedores"
        '
        'TipoDeProductoToolStripMenuItem
        '
        Me.TipoDeProductoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TipoDeProductoToolStripMenuItem.Name = "TipoDeProductoToolStripMenuItem"
        Me.TipoDeProductoToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.TipoDeProductoToolStripMenuItem.Text = "Tipo de Producto"
        '
        'VentasToolStripMenuItem1
        '
        Me.VentasToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VentasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TipoDeSOToolStripMenuItem, Me.ClientesToolStripMenuItem, Me.CanalesDeVentaToolStripMenuItem, Me.FormasDePagoToolStripMenuItem, Me.TipoDeEnvioToolStripMenuItem, Me.EstatusSOToolStripMenuItem, Me.TiposDeImpuestoToolStripMenuItem})
        Me.VentasToolStripMenuItem1.Name = "VentasToolStripMenuItem1"
        Me.VentasToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.VentasToolStripMenuItem1.Text = "Ventas"
        '
        'TipoDeSOToolStripMenuItem
        '
        Me.TipoDeSOToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TipoDeSOToolStripMenuItem.Name = "TipoDeSOToolStripMenuItem"
        Me.TipoDeSOToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TipoDeSOToolStripMenuItem.Text = "Tipos de SO"
        '
        'ClientesToolStripMenuItem
        '
        Me.ClientesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientesToolStripMenuItem.Name = "ClientesToolStripMenuItem"
        Me.ClientesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ClientesToolStripMenuItem.Text = "Clientes"
        '
        'CanalesDeVentaToolStripMenuItem
        '
        Me.CanalesDeVentaToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CanalesDeVentaToolStripMenuItem.Name = "CanalesDeVentaToolStripMenuItem"
        Me.CanalesDeVentaToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CanalesDeVentaToolStripMenuItem.Text = "Canales de Venta"
        '
        'FormasDePagoToolStripMenuItem
        '
        Me.FormasDePagoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.FormasDePagoToolStripMenuItem.Name = "FormasDePagoToolStripMenuItem"
        Me.FormasDePagoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.FormasDePagoToolStripMenuItem.Text = "Formas de Pago"
        '
        'TipoDeEnvioToolStripMenuItem
        '
        Me.TipoDeEnvioToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TipoDeEnvioToolStripMenuItem.Name = "TipoDeEnvioToolStripMenuItem"
        Me.TipoDeEnvioToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TipoDeEnvioToolStripMenuItem.Text = "Tipo de Envio"
        '
        'EstatusSOToolStripMenuItem
        '
        Me.EstatusSOToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EstatusSOToolStripMenuItem.Name = "EstatusSOToolStripMenuItem"
        Me.EstatusSOToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.EstatusSOToolStripMenuItem.Text = "Estatus SO"
        '
        'TiposDeImpuestoToolStripMenuItem
        '
        Me.TiposDeImpuestoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TiposDeImpuestoToolStripMenuItem.Name = "TiposDeImpuestoToolStripMenuItem"
        Me.TiposDeImpuestoToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TiposDeImpuestoToolStripMenuItem.Text = "Tipos de Impuesto"
        '
        'ComprasToolStripMenuItem1
        '
        Me.ComprasToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComprasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TiposPOToolStripMenuItem, Me.ProveedoresToolStripMenuItem1, Me.CompañiasToolStripMenuItem, Me.EstatusPOToolStripMenuItem, Me.TiposDeImpuestoToolStripMenuItem1})
        Me.ComprasToolStripMenuItem1.Name = "ComprasToolStripMenuItem1"
        Me.ComprasToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.ComprasToolStripMenuItem1.Text = "Compras"
        '
        'TiposPOToolStripMenuItem
        '
        Me.TiposPOToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TiposPOToolStripMenuItem.Name = "TiposPOToolStripMenuItem"
        Me.TiposPOToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.TiposPOToolStripMenuItem.Text = "Tipos PO"
        '
        'ProveedoresToolStripMenuItem1
        '
        Me.ProveedoresToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ProveedoresToolStripMenuItem1.Name = "ProveedoresToolStripMenuItem1"
        Me.ProveedoresToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ProveedoresToolStripMenuItem1.Text = "Proveedores"
        '
        'CompañiasToolStripMenuItem
        '
        Me.CompañiasToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CompañiasToolStripMenuItem.Name = "CompañiasToolStripMenuItem"
        Me.CompañiasToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.CompañiasToolStripMenuItem.Text = "Compañias"
        '
        'EstatusPOToolStripMenuItem
        '
        Me.EstatusPOToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EstatusPOToolStripMenuItem.Name = "EstatusPOToolStripMenuItem"
        Me.EstatusPOToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.EstatusPOToolStripMenuItem.Text = "Estatus PO"
        '
        'TiposDeImpuestoToolStripMenuItem1
        '
        Me.TiposDeImpuestoToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TiposDeImpuestoToolStripMenuItem1.Name = "TiposDeImpuestoToolStripMenuItem1"
        Me.TiposDeImpuestoToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.TiposDeImpuestoToolStripMenuItem1.Text = "Tipos de Impuesto"
        '
        'AlmacenToolStripMenuItem1
        '
        Me.AlmacenToolStripMenuItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AlmacenToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlmacenesToolStripMenuItem, Me.UbicacionesToolStripMenuItem, Me.TipoDeUbicacionToolStripMenuItem, Me.TipoDeMovimientoStockToolStripMenuItem, Me.EstatusDeMovimientosStockToolStripMenuItem})
        Me.AlmacenToolStripMenuItem1.Name = "AlmacenToolStripMenuItem1"
        Me.AlmacenToolStripMenuItem1.Size = New System.Drawing.Size(128, 22)
        Me.AlmacenToolStripMenuItem1.Text = "Almacen"
        '
        'AlmacenesToolStripMenuItem
        '
        Me.AlmacenesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AlmacenesToolStripMenuItem.Name = "AlmacenesToolStripMenuItem"
        Me.AlmacenesToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.AlmacenesToolStripMenuItem.Text = "Almacenes"
        '
        'UbicacionesToolStripMenuItem
        '
        Me.UbicacionesToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UbicacionesToolStripMenuItem.Name = "UbicacionesToolStripMenuItem"
        Me.UbicacionesToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.UbicacionesToolStripMenuItem.Text = "Ubicaciones"
        '
        'TipoDeUbicacionToolStripMenuItem
        '
        Me.TipoDeUbicacionToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TipoDeUbicacionToolStripMenuItem.Name = "TipoDeUbicacionToolStripMenuItem"
        Me.TipoDeUbicacionToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TipoDeUbicacionToolStripMenuItem.Text = "Tipo de Ubicacion"
        '
        'TipoDeMovimientoStockToolStripMenuItem
        '
        Me.TipoDeMovimientoStockToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TipoDeMovimientoStockToolStripMenuItem.Name = "TipoDeMovimientoStockToolStripMenuItem"
        Me.TipoDeMovimientoStockToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.TipoDeMovimientoStockToolStripMenuItem.Text = "Tipo de Movimiento (Stock)"
        '
        'EstatusDeMovimientosStockToolStripMenuItem
        '
        Me.EstatusDeMovimientosStockToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EstatusDeMovimientosStockToolStripMenuItem.Name = "EstatusDeMovimientosStockToolStripMenuItem"
        Me.EstatusDeMovimientosStockToolStripMenuItem.Size = New System.Drawing.Size(240, 22)
        Me.EstatusDeMovimientosStockToolStripMenuItem.Text = "Estatus de Movimientos (Stock)"
        '
        'UsuariosToolStripMenuItem
        '
        Me.UsuariosToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UsuariosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListadoToolStripMenuItem})
        Me.UsuariosToolStripMenuItem.Name = "UsuariosToolStripMenuItem"
        Me.UsuariosToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.UsuariosToolStripMenuItem.Text = "Usuarios"
        '
        'ListadoToolStripMenuItem
        '
        Me.ListadoToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ListadoToolStripMenuItem.Name = "ListadoToolStripMenuItem"
        Me.ListadoToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.ListadoToolStripMenuItem.Text = "Listado"
        '
        'BitacorasToolStripMenuItem
        '
        Me.BitacorasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BitacoraDeVentasToolStripMenuItem, Me.BitacoraComprasToolStripMenuItem, Me.BitacoraCTToolStripMenuItem})
        Me.BitacorasToolStripMenuItem.Name = "BitacorasToolStripMenuItem"
        Me.BitacorasToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.BitacorasToolStripMenuItem.Text = "Bitacoras"
        '
        'BitacoraDeVentasToolStripMenuItem
        '
        Me.BitacoraDeVentasToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BitacoraDeVentasToolStripMenuItem.Name = "BitacoraDeVentasToolStripMenuItem"
        Me.BitacoraDeVentasToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BitacoraDeVentasToolStripMenuItem.Text = "Bitacora Ventas"
        '
        'BitacoraComprasToolStripMenuItem
        '
        Me.BitacoraComprasToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BitacoraComprasToolStripMenuItem.Name = "BitacoraComprasToolStripMenuItem"
        Me.BitacoraComprasToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BitacoraComprasToolStripMenuItem.Text = "Bitacora Compras"
        '
        'BitacoraCTToolStripMenuItem
        '
        Me.BitacoraCTToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BitacoraCTToolStripMenuItem.Name = "BitacoraCTToolStripMenuItem"
        Me.BitacoraCTToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.BitacoraCTToolStripMenuItem.Text = "Bitacora CTI"
        '
        'VersionToolStripMenuItem
        '
        Me.VersionToolStripMenuItem.Name = "VersionToolStripMenuItem"
        Me.VersionToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.VersionToolStripMenuItem.Text = "Version"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MDIStatus_lbl, Me.UserEmail_lbl, Me.UserID_lbl, Me.ToolStripStatusLabel1, Me.MDIMessage_lbl, Me.AlphaLevelLBL, Me.Pais, Me.MDIVersion_lbl})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 431)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(840, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'MDIStatus_lbl
        '
        Me.MDIStatus_lbl.Name = "MDIStatus_lbl"
        Me.MDIStatus_lbl.Size = New System.Drawing.Size(42, 17)
        Me.MDIStatus_lbl.Text = "Estado"
        '
        'UserEmail_lbl
        '
        Me.UserEmail_lbl.Name = "UserEmail_lbl"
        Me.UserEmail_lbl.Size = New System.Drawing.Size(10, 17)
        Me.UserEmail_lbl.Text = "."
        '
        'UserID_lbl
        '
        Me.UserID_lbl.Name = "UserID_lbl"
        Me.UserID_lbl.Size = New System.Drawing.Size(13, 17)
        Me.UserID_lbl.Text = "0"
        Me.UserID_lbl.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(16, 17)
        Me.ToolStripStatusLabel1.Text = "..."
        '
        'MDIMessage_lbl
        '
        Me.MDIMessage_lbl.Name = "MDIMessage_lbl"
        Me.MDIMessage_lbl.Size = New System.Drawing.Size(16, 17)
        Me.MDIMessage_lbl.Text = "..."
        '
        'AlphaLevelLBL
        '
        Me.AlphaLevelLBL.Name = "AlphaLevelLBL"
        Me.AlphaLevelLBL.Size = New System.Drawing.Size(13, 17)
        Me.AlphaLevelLBL.Text = "0"
        Me.AlphaLevelLBL.Visible = False
        '
        'Pais
        '
        Me.Pais.Image = My.Resources.Resources.icons8_usa_48
        Me.Pais.Name = "Pais"
        Me.Pais.Size = New System.Drawing.Size(16, 17)
        '
        'MDIVersion_lbl
        '
        Me.MDIVersion_lbl.Name = "MDIVersion_lbl"
        Me.MDIVersion_lbl.Size = New System.Drawing.Size(0, 17)
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(840, 453)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDIParent1"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Merchant CBT"
        Me.ThemeName = "Fluent"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MDIStatus_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents VentasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FacturacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServicioAClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserEmail_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents UserID_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents VentasNuevaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasNuevaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasListadoComprasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdminToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatalogosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpresasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeSOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CanalesDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormasDePagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeEnvioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstatusSOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposDeImpuestoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposPOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProveedoresToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CompañiasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstatusPOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TiposDeImpuestoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UbicacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeUbicacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeMovimientoStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstatusDeMovimientosStockToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsuariosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlDeInventarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenInventarioInventarioMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenInventarioTrazabilidadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseSalidasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseIngresosMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MDIMessage_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CatalogoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatalogoListaPublicacionesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguracionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlmacenesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UbicacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseEmpaqueMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasListadoVentasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentasInventarioenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InventarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BitacorasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BitacoraDeVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseReturnsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BitacoraComprasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrazabilidadInventarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReturnsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarehouseTransferenciasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransferenciasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinTransferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteXUbicacionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KardexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReturnListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CSSaleOrderListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BusquedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoDevolucionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NuevoProductoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnviosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MercadolibreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PedidosPendientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecepcionPaquetesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlphaLevelLBL As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BitacoraVentasBalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CotizaEnviosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnticiposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FacturasProveedorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotaDePagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotaDeCreditoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoDeComprasDropToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BitacoraCTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CronjobsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignadorCTIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WarehouseEmbarqueMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmbarqueNuevoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidasSalidasMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalidasSalidasXAlmacenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecepcionOCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpaqueSevillaMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpaqueBetaMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecibirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListadoToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PickingListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReembolsos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNuevoReembolso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListadoReembolsos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListadoDevolucionesBeta As ToolStripMenuItem
    Friend WithEvents mnuRecepcionDevolucionesBeta As ToolStripMenuItem
    Friend WithEvents mnuNuevoRecepcionDevolucionesBeta As ToolStripMenuItem
    Friend WithEvents mnuDevolucionesBeta As ToolStripMenuItem
    Friend WithEvents ConciliaciónFacturaciónToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Pais As ToolStripStatusLabel
    Friend WithEvents MDIVersion_lbl As ToolStripStatusLabel
End Class
