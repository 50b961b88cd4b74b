Imports System.Configuration
Imports System.Net

''' <summary>
''' BitacoraVentasBalance, action "ActualizarInfoML" on ticked orders, for each marketplace family;
''' the orders are registered in the services stand-in first.
''' </summary>
Public Class MarketplaceStatusTests

    ''' <summary>
    ''' Shared by every call to Referencia. A new Random created for each call in quick succession
    ''' could get the same time-based seed and repeat its digits.
    ''' </summary>
    Private Shared ReadOnly Unico As New Random()

    Private Shared Function Referencia(prefijo As String) As String
        ' Builds the prefix, then the time to the millisecond as nine digits, then a number from
        ' 10 to 98, since the upper bound of Next is exclusive. For example, prefix "LN" at
        ' 14:03:07.512 with 41 gives "LN14030751241", so each call within a run gets a different
        ' reference.
        Return prefijo & DateTime.Now.ToString("HHmmssfff") & Unico.Next(10, 99)
    End Function

    'A sale order with one line, as the log's search finds it.
    Private Shared Function Pedido(customer_id As Integer, referencia As String, Optional tracking As Object = Nothing, Optional estatus As String = "Nuevo") As Long
        ' If() turns an omitted tracking into DBNull.Value, so the column is stored as SQL NULL.
        ' The status defaults to "Nuevo" unless a test needs to show that a value was left
        ' untouched. The id Exec returns is used as the header id for the detail line.
        Dim id = Exec("INSERT INTO sale_order_header (customer_id, sale_order_type_id, carrier_id, date_add, reference_order_number, tracking_number, shipping_status, mediation_status) VALUES (@p0, 1, 1, NOW(), @p1, @p2, @p3, '')",
                      customer_id, referencia, If(tracking, DBNull.Value), estatus)
        Exec("INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, sale_order_status_id, date_add) VALUES (@p0, 1, 1, 1, NOW())", id)
        Return id
    End Function

    ''' <summary>
    ''' WebClient.UploadString sends a POST with the JSON body, which registers an order for the
    ''' action to query later. The callers ignore the returned response body.
    ''' </summary>
    Private Shared Function Registra(url As String, json As String) As String
        Using wc As New WebClient
            wc.Headers(HttpRequestHeader.ContentType) = "application/json"
            Return wc.UploadString(url, json)
        End Using
    End Function

    Private Shared Function Endpoint(name As String) As String
        ' Reads the URL kept under that name in m_configuration, so the order is registered at the
        ' address stored there.
        Return CStr(Scalar("SELECT value FROM m_configuration WHERE name = @p0", name))
    End Function

    'Opens the log as the menu does, searches the references, ticks every row found and applies the action.
    Private Shared Sub Aplica(ParamArray referencias() As String)
        ' Reset comes before the form opens, so the check on TestSupport.Messages at the end
        ' reflects only this call.
        TestSupport.Reset()
        Dim f As New BitacoraVentasBalance
        f.Show()
        ' Lets the form's Load and any queued UI work finish before its controls are filled.
        Pump()
        ' The search box takes every reference at once, joined with commas, and Button3 runs the
        ' search.
        f.SearchTxt.Text = String.Join(",", referencias)
        f.Button3.PerformClick()
        ' Requires one grid row per reference. An order the search did not find fails here rather
        ' than being skipped by the action.
        Assert.Equal(referencias.Length, f.DataGridView1.Rows.Count)
        For Each row As DataGridViewRow In f.DataGridView1.Rows
            row.Cells("chk").Value = True
        Next
        ' The action is chosen by value, and Button2 then applies it only to the rows whose "chk"
        ' cell was ticked above.
        f.ActionMerchantCB.SelectedValue = "ActualizarInfoML"
        f.Button2.PerformClick()
        f.Close()
        ' The success message is required even when one order fails, as in the test where one
        ' reference is unknown, so the run as a whole must finish.
        Assert.Contains(TestSupport.Messages, Function(m) m.Contains("El proceso termino con exito"))
    End Sub

    Private Shared Function Estatus(referencia As String) As String
        Return CStr(Scalar("SELECT shipping_status FROM sale_order_header WHERE reference_order_number = @p0", referencia))
    End Function

    <Fact>
    Public Sub MercadoLibreTakesTheShipmentStatusOfOrdersAndGlobalOrders()
        Dim host = ConfigurationManager.AppSettings("MercadoLibreHost")
        ' The prefixes "2" and "3" keep the local and the global reference apart within the same
        ' millisecond.
        Dim local = Referencia("2"), mundial = Referencia("3")
        Registra(host & "/orders", "{""reference"":""" & local & """,""status"":""shipped"",""substatus"":""in_hub"",""tracking_number"":""MEL" & local & """}")
        ' The "global" flag marks the second order as a global order. Its expected status is
        ' "delivered", with no substatus.
        Registra(host & "/orders", "{""reference"":""" & mundial & """,""status"":""delivered"",""global"":true}")
        Pedido(27, local)
        Pedido(86, mundial)

        Aplica(local, mundial)

        ' Substatus is checked only for the local order, which was the only one registered with
        ' one.
        Dim r = Table("SELECT shipping_status, shipping_substatus FROM sale_order_header WHERE reference_order_number = @p0", local).Rows(0)
        Assert.Equal("shipped", r("shipping_status"))
        Assert.Equal("in_hub", r("shipping_substatus"))
        Assert.Equal("delivered", Estatus(mundial))
        ' The global order must leave exactly two request rows under this source.
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM pcg_request WHERE source = 'MercadoLibre' AND purchase_order_id = @p0", mundial)))
    End Sub

    <Fact>
    Public Sub LinioTakesTheOrderStatus()
        Dim ref = Referencia("LN")
        ' This family's service URL comes from m_configuration, not from AppSettings.
        Registra(Endpoint("ENDPOINT_LN_ORDERS"), "{""reference"":""" & ref & """,""status"":""delivered""}")
        Pedido(23, ref)

        Aplica(ref)

        Assert.Equal("delivered", Estatus(ref))
    End Sub

    <Fact>
    Public Sub ClaroTakesTheOrderStatusOfItsItem()
        Dim ref = Referencia("CS")
        ' The generated id of the item row is what gets registered with the service, not the
        ' reference. The sale order is then found through claroshop_order_number.
        Dim cs_id = Exec("INSERT INTO m_claroshoporderitem (claroshop_order_number, estatus) VALUES (@p0, 'Pendiente')", ref)
        Registra(ConfigurationManager.AppSettings("ClaroHost") & "/orders", "{""reference"":""" & cs_id & """,""status"":""Entregado""}")
        Pedido(80, ref)

        Aplica(ref)

        Assert.Equal("Entregado", Estatus(ref))
    End Sub

    <Fact>
    Public Sub WalmartErrorLeavesTheOrderAndTheRunGoesOn()
        ' The first reference is never registered with the service, so the action's lookup of it
        ' has nothing to find.
        Dim desconocido = Referencia("WX"), ref = Referencia("WM")
        Registra(Endpoint("ENDPOINT_WM_ORDERS"), "{""reference"":""" & ref & """,""status"":""Shipped""}")
        ' The status is set to "Created" so the test can show that the failed order kept it.
        Pedido(81, desconocido, estatus:="Created")
        Pedido(81, ref)

        Aplica(desconocido, ref)

        Assert.Equal("Created", Estatus(desconocido))
        Assert.Equal("Shipped", Estatus(ref))
        ' The service's "not found" reply is logged in the request row for the unknown reference.
        Assert.Contains("not found", CStr(Scalar("SELECT response_str FROM pcg_request WHERE source = 'Walmart' AND purchase_order_id = @p0", desconocido)))
    End Sub

    <Fact>
    Public Sub ElektraTakesTheOrderStatus()
        Dim ref = Referencia("EK")
        Registra(Endpoint("ENDPOINT_EK_ORDERS"), "{""reference"":""" & ref & """,""status"":""invoiced"",""tracking_number"":""794" & ref & """}")
        Pedido(96, ref)

        Aplica(ref)

        Assert.Equal("invoiced", Estatus(ref))
    End Sub

    <Fact>
    Public Sub LiverpoolAndCoppelReceiveTrackingAndShipment()
        Dim lp = Referencia("LP"), cp = Referencia("CP")
        Registra(ConfigurationManager.AppSettings("LiverpoolHost") & "/orders", "{""reference"":""" & lp & """,""status"":""SHIPPING""}")
        Registra(ConfigurationManager.AppSettings("CoppelHost") & "/orders", "{""reference"":""" & cp & """,""status"":""SHIPPING""}")
        ' Tracking is a four-digit prefix plus the reference without its two letters.
        ' "LP1403075124" gives "79411403075124". lpId is kept to match sale_order_id in the log.
        Dim lpId = Pedido(100, lp, "7941" & lp.Substring(2))
        Pedido(102, cp, "7942" & cp.Substring(2))

        Aplica(lp, cp)

        Using wc As New WebClient
            ' Each order is read back from the host to see what the action sent. The order was
            ' registered as "SHIPPING", but "SHIPPED" is expected.
            Dim lpOrder = wc.DownloadString(ConfigurationManager.AppSettings("LiverpoolHost") & "/api/orders?order_ids=" & lp)
            Assert.Contains("""order_state"":""SHIPPED""", lpOrder)
            Assert.Contains("""shipping_tracking"":""7941" & lp.Substring(2) & """", lpOrder)
            Dim cpOrder = wc.DownloadString(ConfigurationManager.AppSettings("CoppelHost") & "/api/orders?order_ids=" & cp)
            Assert.Contains("""order_state"":""SHIPPED""", cpOrder)
            ' The carrier code is asserted even though the test never supplies one.
            Assert.Contains("""shipping_carrier_code"":""fedex""", cpOrder)
        End Using
        ' The source is matched with its exact casing, and the row must also carry the sale order
        ' id that Pedido returned.
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM pcg_request WHERE source = 'LiverPool' AND purchase_order_id = @p0 AND sale_order_id = @p1", lp, lpId)))
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM pcg_request WHERE source = 'Coppel' AND purchase_order_id = @p0", cp)))
    End Sub
End Class
