''' <summary>
''' Checks a user against the user table by email and the MD5 of the password, and keeps the matched
''' rows in the shared ds_userinfo DataSet. On a match, _login copies the user id and email into
''' labels on MDIParent1. It then shows or hides menu items according to per-user permission columns
''' and finally reveals the main menu strip. _alphalogin repeats the lookup with an extra alpha = 1
''' condition and writes the matched user id, or "0", into AlphaLevelLBL. Both functions are
''' declared Integer but return Boolean values, which VB converts to -1 for True and 0 for False.
''' </summary>
Module ModelUser

    Public ds_userinfo As DataSet

    ''' <summary>
    ''' Returns -1 after a match and 0 when no row matches or any exception occurs. If several rows
    ''' match, only the first row's id and permissions are applied.
    ''' </summary>
    Public Function _login(email As String, password As String) As Integer
        Dim mcmd As New MySqlConnector.MySqlCommand
        Try
            ' Email and password travel as parameters, and the server applies MD5 to the password,
            ' so a match needs the pass column to hold the MD5 hex digest of the typed password.
            mcmd.CommandText = "SELECT * FROM user WHERE email = @email AND pass = MD5(@password)"
            mcmd.Parameters.AddWithValue("@email", email)
            mcmd.Parameters.AddWithValue("@password", password)
            ds_userinfo = _GetDataSet(mcmd, "userinfo")
            Dim rowCount As Integer
            rowCount = ds_userinfo.Tables(0).Rows.Count
            ' With no matching row the function returns before touching any form control, so
            ' labels and menu items keep whatever state they already had.
            If rowCount <= 0 Then
                Return False
            End If
            ' UserID_lbl serves as the holder of the logged-in user's id; the Catch block resets
            ' it to "0" on failure.
            MDIParent1.UserID_lbl.Text = ds_userinfo.Tables(0).Rows(0)("user_id")
            MDIParent1.UserEmail_lbl.Text = ds_userinfo.Tables(0).Rows(0)("email")

            'DETECCION DE MENU VENTAS
            If ds_userinfo.Tables(0).Rows(0)("menu_sales") = 1 Then
                ' Each permission column is compared with 1, and any other value, including 0,
                ' hides the item. A missing column throws, which sends control to the Catch after
                ' the earlier items have already been changed.
                MDIParent1.VentasMenuItem.Visible = True
            Else
                MDIParent1.VentasMenuItem.Visible = False
            End If

            'DETECCION DE MENU COMPRAS
            If ds_userinfo.Tables(0).Rows(0)("menu_purchase") = 1 Then
                MDIParent1.ComprasMenuItem.Visible = True
            Else
                MDIParent1.ComprasMenuItem.Visible = False
            End If

            'DETECCION DE DEVOLUCION A PROVEEDOR
            If ds_userinfo.Tables(0).Rows(0)("purchase_returns") = 1 Then
                MDIParent1.PurchaseReturnsMenuItem.Visible = True
            Else
                MDIParent1.PurchaseReturnsMenuItem.Visible = False
            End If

            'DETECCION DE MENU ALMACEN
            If ds_userinfo.Tables(0).Rows(0)("menu_warehouse") = 1 Then
                MDIParent1.AlmacenToolStripMenuItem.Visible = True
            Else
                MDIParent1.AlmacenToolStripMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Salidas
            MDIParent1.WarehouseSalidasMenuItem.Visible = True
            ' The Salidas parent item is made visible for every user before this check; only its
            ' two children depend on warehouse_salidas and warehouse_salidas_cti.
            If ds_userinfo.Tables(0).Rows(0)("warehouse_salidas") = 1 Then
                MDIParent1.SalidasSalidasMenuItem.Visible = True
            Else
                MDIParent1.SalidasSalidasMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Salidas x almacen
            If ds_userinfo.Tables(0).Rows(0)("warehouse_salidas_cti") = 1 Then
                MDIParent1.SalidasSalidasXAlmacenToolStripMenuItem.Visible = True
            Else
                MDIParent1.SalidasSalidasXAlmacenToolStripMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Recepciones
            If ds_userinfo.Tables(0).Rows(0)("warehouse_recepciones") = 1 Then
                MDIParent1.WarehouseIngresosMenuItem.Visible = True
            Else
                MDIParent1.WarehouseIngresosMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Transferencias
            If ds_userinfo.Tables(0).Rows(0)("warehouse_transferencias") = 1 Then
                MDIParent1.WarehouseTransferenciasMenuItem.Visible = True
            Else
                MDIParent1.WarehouseTransferenciasMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Empaque
            MDIParent1.WarehouseEmpaqueMenuItem.Visible = True
            ' As with Salidas, the Empaque parent is always made visible, and only its two
            ' children follow warehouse_empaque and warehouse_empaquebeta.
            If ds_userinfo.Tables(0).Rows(0)("warehouse_empaque") = 1 Then
                MDIParent1.EmpaqueSevillaMenuItem.Visible = True
            Else
                MDIParent1.EmpaqueSevillaMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Empaque BETA
            If ds_userinfo.Tables(0).Rows(0)("warehouse_empaquebeta") = 1 Then
                MDIParent1.EmpaqueBetaMenuItem1.Visible = True
            Else
                MDIParent1.EmpaqueBetaMenuItem1.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Pickin list
            If ds_userinfo.Tables(0).Rows(0)("warehouse_picking") = 1 Then
                MDIParent1.PickingListToolStripMenuItem.Visible = True
            Else
                MDIParent1.PickingListToolStripMenuItem.Visible = False
            End If

            'DETECCION DE SUBMENU ALMACEN | Inventario
            If ds_userinfo.Tables(0).Rows(0)("warehouse_inventario") = 1 Then
                ' One flag drives two items here: inventory control and the reports menu appear or
                ' hide together.
                MDIParent1.ControlDeInventarioToolStripMenuItem.Visible = True
                MDIParent1.ReportesToolStripMenuItem.Visible = True 'Activar menú de reportes
            Else
                MDIParent1.ControlDeInventarioToolStripMenuItem.Visible = False
                MDIParent1.ReportesToolStripMenuItem.Visible = False 'Desactivar menú de reportes
            End If

            'DETECCION DE SUBMENU ALMACEN | Returns
            If ds_userinfo.Tables(0).Rows(0)("warehouse_returns") = 1 Then
                ' warehouse_returns also drives mnuDevolucionesBeta, so both returns menus share
                ' one permission.
                MDIParent1.WarehouseReturnsMenuItem.Visible = True
                MDIParent1.mnuDevolucionesBeta.Visible = True 'Se añadió en la app un nuevo menu de devoluciones
            Else
                MDIParent1.WarehouseReturnsMenuItem.Visible = False
                MDIParent1.mnuDevolucionesBeta.Visible = False 'Se añadió en la app un nuevo menu de devoluciones
            End If

            'DETECCION DE SUBMENU ALMACEN | Configuracion
            If ds_userinfo.Tables(0).Rows(0)("warehouse_config") = 1 Then
                MDIParent1.ConfiguracionToolStripMenuItem.Visible = True
            Else
                MDIParent1.ConfiguracionToolStripMenuItem.Visible = False
            End If

            'DETECCION DE MENU Consultas / Facturación
            If ds_userinfo.Tables(0).Rows(0)("menu_accounting") = 1 Then
                MDIParent1.FacturacionToolStripMenuItem.Visible = True
            Else
                MDIParent1.FacturacionToolStripMenuItem.Visible = False
            End If

            'DETECCION DE MENU Servicio a clientes
            If ds_userinfo.Tables(0).Rows(0)("menu_cs") = 1 Then
                MDIParent1.ServicioAClientesToolStripMenuItem.Visible = True
            Else
                MDIParent1.ServicioAClientesToolStripMenuItem.Visible = False
            End If

            'DETECCION DE MENU Devoluciones
            If ds_userinfo.Tables(0).Rows(0)("cs_returns") = 1 Then
                ' The cs_returns column controls the customer-service sale order list item.
                MDIParent1.CSSaleOrderListMenuItem.Visible = True
            Else
                MDIParent1.CSSaleOrderListMenuItem.Visible = False
            End If

            'DETECCION DE MENU CONFIG
            If ds_userinfo.Tables(0).Rows(0)("menu_config") = 1 Then
                MDIParent1.AdminToolStripMenuItem.Visible = True
            Else
                MDIParent1.AdminToolStripMenuItem.Visible = False
            End If

            'DETECCION DE MENU PRODUCTO
            If ds_userinfo.Tables(0).Rows(0)("menu_product") = 1 Then
                MDIParent1.CatalogoToolStripMenuItem1.Visible = True
            Else
                MDIParent1.CatalogoToolStripMenuItem1.Visible = False
            End If

            'DETECCION DE MENU Bitacoras
            'Bitácora de ventas
            If ds_userinfo.Tables(0).Rows(0)("bitacora_ventas") = 1 Then
                MDIParent1.BitacoraDeVentasToolStripMenuItem.Visible = True
            Else
                MDIParent1.BitacoraDeVentasToolStripMenuItem.Visible = False
            End If
            'Bitácora de compras
            If ds_userinfo.Tables(0).Rows(0)("bitacora_compras") = 1 Then
                MDIParent1.BitacoraComprasToolStripMenuItem.Visible = True
            Else
                MDIParent1.BitacoraComprasToolStripMenuItem.Visible = False
            End If
            'Bitácora de transferencias
            If ds_userinfo.Tables(0).Rows(0)("bitacora_cti") = 1 Then
                MDIParent1.BitacoraCTToolStripMenuItem.Visible = True
            Else
                MDIParent1.BitacoraCTToolStripMenuItem.Visible = False
            End If

            ' The menu strip is revealed only after every permission has been applied, so a failed
            ' lookup or missing column never reaches this line.
            MDIParent1.MenuStrip.Visible = True

            Return True

        Catch ex As Exception
            ' Setting the id label to "0" marks that no user is logged in, even when the failure
            ' came partway through the permission checks and some menu items are already visible.
            MDIParent1.UserID_lbl.Text = "0"
            MsgBox(ex.Message, vbCritical, "Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns -1 whenever the query runs, whether or not the user qualifies. The caller learns the
    ''' outcome from AlphaLevelLBL, which holds the user id or "0". It returns 0 only when an
    ''' exception occurs.
    ''' </summary>
    Public Function _alphalogin(email As String, password As String) As Integer
        Dim mcmd As New MySqlConnector.MySqlCommand
        Try
            ' This is the same credential check as _login plus alpha = 1, so a valid user without
            ' the flag gets the same empty result as a wrong password.
            mcmd.CommandText = "SELECT * FROM user WHERE email = @email AND pass = MD5(@password) AND alpha = 1"
            mcmd.Parameters.AddWithValue("@email", email)
            mcmd.Parameters.AddWithValue("@password", password)
            ' This overwrites the shared ds_userinfo that _login filled; afterwards it holds this
            ' query's rows, which may be empty.
            ds_userinfo = _GetDataSet(mcmd, "userinfo")
            Dim rowCount As Integer
            rowCount = ds_userinfo.Tables(0).Rows.Count
            If rowCount <= 0 Then
                MsgBox("Lo siento muchacho, necesitas ser un alfa", vbInformation, "Aviso")
                MDIParent1.AlphaLevelLBL.Text = "0"
            Else
                MDIParent1.AlphaLevelLBL.Text = ds_userinfo.Tables(0).Rows(0)("user_id")
            End If
            Return True
        Catch ex As Exception
            ' On an exception the label is reset to "0", the same value used when the user lacks
            ' the alpha flag.
            MDIParent1.AlphaLevelLBL.Text = "0"
            MsgBox(ex.Message, vbCritical, "Error")
            Return False
        End Try
    End Function

End Module
