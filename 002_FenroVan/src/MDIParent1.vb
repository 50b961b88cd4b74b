' Hosts the application's main MDI window. On load it applies the Telerik Office 2010 Blue theme,
' switches the UI thread to Mexican Spanish culture, shows the product version and requires a
' login before the window can be used. Most of the remaining handlers answer a menu click by
' opening one screen, usually as an MDI child of this window. Most screens are reached through VB
' default form instances, so repeated clicks bring back the same window. A few menu items instead
' build a fresh form each time and pass it the current user ID. That ID is read from UserID_lbl,
' which is the shared state: the login check and the refund and return screens all read its text.
Imports Telerik
Imports Telerik.WinControls
Imports System.Globalization
Imports System.Threading
Imports MerchantBLLWinForm
Imports MerchantBLLWPF.Formas

Public Class MDIParent1
    ''' <summary>
    ''' Runs once, before the window first appears. The culture must be set before CDbl parses the
    ''' user ID label, and before child forms format numbers or dates on this thread.
    ''' </summary>
    Private Sub MDIParent1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Select Theme
        Dim MyTheme As New Telerik.WinControls.Themes.Office2010BlueTheme
        ' Selects the theme for all Telerik controls in the application by its registered name,
        ' Office2010Blue, the same theme whose class is constructed on the line above.
        ThemeResolutionService.ApplicationThemeName = "Office2010Blue"

        ' Culture is per thread, so only this UI thread gets es-MX: numbers parse and print with a
        ' period as decimal separator and dates use day-month order. Work done on other threads
        ' keeps the system culture.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-MX")
        Thread.CurrentThread.CurrentUICulture = New CultureInfo("es-MX")

        Me.IsMdiContainer = True
        Me.Text = "Merchant U. CBT - Version: " & Application.ProductVersion
        Me.MDIVersion_lbl.Text = "Versión: " & Application.ProductVersion

        ' The login form is built every time, even when the check below finds a user already set
        ' and never shows it.
        Dim loginForm As Loginfrm = New Loginfrm

        ' The logged-in user exists only as this label's text. A parsed value of 0 or below means
        ' nobody is logged in. Text that is empty or not numeric makes CDbl throw
        ' InvalidCastException instead of counting as logged out.
        If CDbl(UserID_lbl.Text) <= 0 Then
            ' ShowDialog blocks until the login form closes and its result is ignored, so the
            ' login form reports success only by writing a positive ID into this form's
            ' UserID_lbl.
            loginForm.ShowDialog()
            ' Re-reading the label is the real check. For example, if the label still reads "0"
            ' after the dialog, the window closes from inside Load, which also ends the program
            ' when this is the startup form.
            If CDbl(UserID_lbl.Text) <= 0 Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub VentasNuevaMenuItem_Click(sender As Object, e As EventArgs) Handles VentasNuevaMenuItem.Click
        ' The integer 0 is converted by VB to the text "0". Because the default instance is
        ' reused, this also overwrites the ID box of a sale order window that is already open.
        SaleOrderFormfrm.TxtSaleOrderId.Text = 0
        ' MdiParent is assigned after Show, so the form's Load has already run before it becomes a
        ' child of this window.
        SaleOrderFormfrm.Show()
        SaleOrderFormfrm.MdiParent = Me
    End Sub

    Private Sub ListaDeVentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprasListadoVentasMenuItem.Click
        ' Naming the form class directly uses its VB default instance. A second click re-shows the
        ' same window, and after the user closes it a new instance is created on the next access.
        PurchaseSaleOrderList.Show()
        PurchaseSaleOrderList.MdiParent = Me
    End Sub

    Private Sub VentasInventarioenuItem_Click(sender As Object, e As EventArgs) Handles VentasInventarioenuItem.Click
        ' The same default inventory list is also opened by the Inventario and Almacén inventory
        ' items, so all three menu entries lead to one shared window.
        WarehouseInventoryList.Show()
        WarehouseInventoryList.MdiParent = Me
    End Sub

    Private Sub MercadolibreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MercadolibreToolStripMenuItem.Click
        CatPublicacionesML.Show()
        CatPublicacionesML.MdiParent = Me
    End Sub

    Private Sub NuevoProductoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuevoProductoToolStripMenuItem.Click
        ' A new instance is created on every click, unlike the default-instance screens, so
        ' several product windows can be open at once. The ID "0" and EsNuevo are set before Show
        ' so the form's Load already sees them.
        Dim ProductForm As New ProductFormfrm
        ProductForm.TXTProductID.Text = "0"
        ProductForm.EsNuevo = True
        ProductForm.MdiParent = Me
        ProductForm.Show()
    End Sub

    Private Sub PedidosPendientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PedidosPendientesToolStripMenuItem.Click
        CatPendingOrders.Show()
        CatPendingOrders.MdiParent = Me
    End Sub

    Private Sub ProveedoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProveedoresToolStripMenuItem.Click
        SupplierListfrm.Show()
        SupplierListfrm.MdiParent = Me

    End Sub

    Private Sub AlmacenesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlmacenesToolStripMenuItem.Click
        WarehouseListfrm.Show()
        WarehouseListfrm.MdiParent = Me

    End Sub

    Private Sub UbicacionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UbicacionesToolStripMenuItem.Click
        LocationListfrm.Show()
        LocationListfrm.MdiParent = Me
    End Sub

    Private Sub ListaOrdenesDeVentaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        SaleOrderListfrm.Show()
        SaleOrderListfrm.MdiParent = Me
    End Sub

    Private Sub AlmacenesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AlmacenesToolStripMenuItem1.Click
        WarehouseListfrm.Show()
        WarehouseListfrm.MdiParent = Me
    End Sub

    Private Sub UbicacionesToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UbicacionesToolStripMenuItem1.Click
        LocationListfrm.Show()
        LocationListfrm.MdiParent = Me
    End Sub

    Private Sub ListaDeOrdenesDeCompraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprasListadoComprasMenuItem.Click
        PurchaseOrderList.Show()
        PurchaseOrderList.MdiParent = Me
    End Sub

    Private Sub OrdenesDeCompraPOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComprasNuevaMenuItem.Click
        ' Same pattern as a new sale: the shared purchase order form gets the ID text "0" before
        ' it is shown, replacing whatever ID an open copy held.
        PurchaseOrderForm.PurchaseOrderIdTXT.Text = 0
        PurchaseOrderForm.Show()
        PurchaseOrderForm.MdiParent = Me
    End Sub

    Private Sub ListadoComprasToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub WarehouseInventarioMenuItem_Click(sender As Object, e As EventArgs)
        WarehouseInventoryList.Show()
        WarehouseInventoryList.MdiParent = Me
    End Sub

    Private Sub InventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioToolStripMenuItem.Click
        WarehouseInventoryList.Show()
        WarehouseInventoryList.MdiParent = Me
    End Sub

    Private Sub BitacoraDeVentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BitacoraDeVentasToolStripMenuItem.Click
        BitacoraVentas.Show()
        BitacoraVentas.MdiParent = Me
    End Sub


    Private Sub BitacoraComprasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BitacoraComprasToolStripMenuItem.Click
        BitacoraCompras.Show()
        BitacoraCompras.MdiParent = Me
    End Sub


    Private Sub TrazabilidadInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrazabilidadInventarioToolStripMenuItem.Click
        ' This stock-move window is also reached from the Almacén inventory traceability item;
        ' both use the one default instance.
        WarehouseStockMoves.Show()
        WarehouseStockMoves.MdiParent = Me
    End Sub

    Private Sub TrazabilidadToolStripMenuItem_Click(sender As Object, e As EventArgs)
        WarehouseStockMoves.Show()
        WarehouseStockMoves.MdiParent = Me
    End Sub


    Private Sub PurchaseReturnsMenuItem_Click(sender As Object, e As EventArgs) Handles PurchaseReturnsMenuItem.Click
        ' ReturnList is opened from three menu items (purchase returns, returns list and the
        ' return list item), all sharing one window.
        ReturnList.Show()
        ReturnList.MdiParent = Me
    End Sub

    Private Sub AjustesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlmacenInventarioInventarioMenuItem.Click
        WarehouseInventoryList.Show()
        WarehouseInventoryList.MdiParent = Me
    End Sub

    Private Sub ValoracionDeInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlmacenInventarioTrazabilidadMenuItem.Click
        WarehouseStockMoves.Show()
        WarehouseStockMoves.MdiParent = Me
    End Sub

    Private Sub AccountingNotasDePagoMenu_Click(sender As Object, e As EventArgs)
        AccountingPayNotesList.Show()
        AccountingPayNotesList.MdiParent = Me
    End Sub

    Private Sub TransferenciasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransferenciasToolStripMenuItem.Click
        WarehouseTransferList.Show()
        WarehouseTransferList.MdiParent = Me
    End Sub

    Private Sub BinTransferToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BinTransferToolStripMenuItem.Click
        WarehouseBinTransfer.Show()
        WarehouseBinTransfer.MdiParent = Me
    End Sub

    Private Sub VersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VersionToolStripMenuItem.Click
        MerchantVersion.Show()
        MerchantVersion.MdiParent = Me
    End Sub

    Private Sub ReporteXUbicacionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteXUbicacionToolStripMenuItem.Click
        WarehouseInventoryListByLocation.Show()
        WarehouseInventoryListByLocation.MdiParent = Me
    End Sub

    Private Sub CuentasXPagarToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub KardexToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KardexToolStripMenuItem.Click
        WarehouseKardex.Show()
        WarehouseKardex.MdiParent = Me
    End Sub

    Private Sub VentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSSaleOrderListMenuItem.Click
        BitacoraVentasCS.Show()
        BitacoraVentasCS.MdiParent = Me
    End Sub

    Private Sub ListadoDevolucionesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoDevolucionesToolStripMenuItem.Click
        ReturnList.Show()
        ReturnList.MdiParent = Me
    End Sub

    Private Sub BusquedaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BusquedaToolStripMenuItem.Click
        ReturnSearchbyTrackingNumber.Show()
        ReturnSearchbyTrackingNumber.MdiParent = Me
    End Sub

    Private Sub ReportesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportesToolStripMenuItem.Click
        WarehouseBitacora.Show()
        WarehouseBitacora.MdiParent = Me
    End Sub

    Private Sub ReclamosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReturnListMenuItem.Click
        ReturnList.Show()
        ReturnList.MdiParent = Me
    End Sub

    Private Sub EnviosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnviosToolStripMenuItem.Click
        ' The Cotiza Envíos item opens this same default shipment quote window.
        ShippmentQuote.Show()
        ShippmentQuote.MdiParent = Me
    End Sub

    Private Sub RecepcionPaquetesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecepcionPaquetesToolStripMenuItem.Click

    End Sub

    Private Sub BitacoraVentasBalanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BitacoraVentasBalanceToolStripMenuItem.Click
        BitacoraVentasBalance.Show()
        BitacoraVentasBalance.MdiParent = Me
    End Sub

    Private Sub CotizaEnviosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CotizaEnviosToolStripMenuItem.Click
        ShippmentQuote.Show()
        ShippmentQuote.MdiParent = Me
    End Sub

    Private Sub FacturasProveedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturasProveedorToolStripMenuItem.Click
        AccountingInvoiceList.Show()
        AccountingInvoiceList.MdiParent = Me
    End Sub

    Private Sub AnticiposToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnticiposToolStripMenuItem.Click
        AccountingAdvanceSupplierList.Show()
        AccountingAdvanceSupplierList.MdiParent = Me
    End Sub

    Private Sub NotaDeCreditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotaDeCreditoToolStripMenuItem.Click
        ' Opened modally and with no MDI parent, so it floats above this window and blocks the
        ' menus until closed. Closing a modal default instance hides it rather than disposing it,
        ' so its fields keep their values for the next opening.
        AccountingCreditNote.ShowDialog()

    End Sub

    Private Sub NotaDePagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotaDePagoToolStripMenuItem.Click
        AccountingPayNotesList.Show()
        AccountingPayNotesList.MdiParent = Me
    End Sub

    Private Sub ListadoDeComprasDropToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListadoDeComprasDropToolStripMenuItem.Click
        AccountingPurchaseOrderList.Show()
        AccountingPurchaseOrderList.MdiParent = Me
    End Sub

    Private Sub BitacoraCTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BitacoraCTToolStripMenuItem.Click
        BitacoraCTI.Show()
        BitacoraCTI.MdiParent = Me
    End Sub

    Private Sub EmbarqueNuevoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmbarqueNuevoToolStripMenuItem.Click
        WarehouseEmbarque.Show()
        WarehouseEmbarque.MdiParent = Me

    End Sub

    Private Sub ListadoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ListadoToolStripMenuItem1.Click
        WarehouseEmbarqueList.Show()
        WarehouseEmbarqueList.MdiParent = Me
    End Sub

    Private Sub SalidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidasSalidasMenuItem.Click
        WarehouseDeliveryOrderList.Show()
        WarehouseDeliveryOrderList.MdiParent = Me

    End Sub

    Private Sub SalidasXAlmacenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidasSalidasXAlmacenToolStripMenuItem.Click
        WarehouseDeliveryOrderListByWarehouse.Show()
        WarehouseDeliveryOrderListByWarehouse.MdiParent = Me
    End Sub

    Private Sub RecepcionOCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecepcionOCToolStripMenuItem.Click
        WarehousePurchaseOrderList.Show()
        WarehousePurchaseOrderList.MdiParent = Me
    End Sub

    Private Sub EmpaqueSevillaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmpaqueSevillaMenuItem.Click
        WarehouseEmpaque.Show()
        WarehouseEmpaque.MdiParent = Me
    End Sub

    Private Sub EmpaqueBetaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EmpaqueBetaMenuItem1.Click
        WarehouseEmpaqueBeta.Show()
        WarehouseEmpaqueBeta.MdiParent = Me
    End Sub

    Private Sub RecibirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecibirToolStripMenuItem.Click
        WarehousePackageReception.Show()
        WarehousePackageReception.MdiParent = Me
    End Sub

    Private Sub ListadoToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ListadoToolStripMenuItem2.Click
        WarehousePackageReceptionList.Show()
        WarehousePackageReceptionList.MdiParent = Me
    End Sub

    Private Sub PickingListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PickingListToolStripMenuItem.Click
        WarehousePickingList.Show()
        WarehousePickingList.MdiParent = Me
    End Sub

    Private Sub mnuNuevoReembolso_Click(sender As Object, e As EventArgs) Handles mnuNuevoReembolso.Click
        ' A fresh refund form is built for each click. The user ID text is copied in before
        ' ShowDialog, and EsEdicion is set to False. The dialog is modal, so this window waits
        ' until it closes.
        Dim form As New Reembolsos
        form.UserId = UserID_lbl.Text
        form.EsEdicion = False
        form.ShowDialog()
    End Sub

    Private Sub mnuListadoReembolsos_Click(sender As Object, e As EventArgs) Handles mnuListadoReembolsos.Click
        Dim form As New frmListadoReembolsos
        ' User_ID is assigned before Show so the list's Load can already use it.
        form.User_ID = UserID_lbl.Text
        form.MdiParent = Me
        form.StartPosition = FormStartPosition.CenterParent
        form.Show()
    End Sub

    Private Sub mnuListadoDevolucionesBeta_Click(sender As Object, e As EventArgs) Handles mnuListadoDevolucionesBeta.Click
        ' Here the MDI parent is set first and the user ID last, but everything still happens
        ' before Show, which is the order that matters for Load.
        Dim form As New ListadoDevoluciones
        form.MdiParent = Me
        form.StartPosition = FormStartPosition.CenterParent
        form.User_ID = UserID_lbl.Text
        form.Show()
    End Sub

    Private Sub mnuRecepcionDevolucionesBeta_Click(sender As Object, e As EventArgs) Handles mnuRecepcionDevolucionesBeta.Click
        Dim form As New RecepcionDevoluciones
        form.MdiParent = Me
        form.StartPosition = FormStartPosition.CenterParent
        form.User_ID = UserID_lbl.Text
        form.Show()
    End Sub

    Private Sub mnuNuevoRecepcionDevolucionesBeta_Click(sender As Object, e As EventArgs) Handles mnuNuevoRecepcionDevolucionesBeta.Click
        ' This handler builds a package reception form, with the same parent, position and user ID
        ' setup as the two return screens above.
        Dim form As New RecepcionPaquete
        form.MdiParent = Me
        form.StartPosition = FormStartPosition.CenterParent
        form.User_ID = UserID_lbl.Text
        form.Show()
    End Sub

    Private Sub ConciliaciónFacturaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConciliaciónFacturaciónToolStripMenuItem.Click
        ' Unlike its neighbours, this form receives no user ID.
        Dim form As New ConciliacionFacturacion
        form.MdiParent = Me
        form.StartPosition = FormStartPosition.CenterParent
        form.Show()
    End Sub

    Private Sub AsignadorCTIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AsignadorCTIToolStripMenuItem.Click
        ' The last menu item reuses the default-instance pattern, so the assigner window is shared
        ' across clicks.
        WarehouseAsignatorCTI.Show()
        WarehouseAsignatorCTI.MdiParent = Me
    End Sub
End Class
