' Fills the filter controls of the delivery order list when the form loads, and runs a search when
' Button3 is clicked. Each list control is bound to a DataTable from _GetDataTable, and every
' query after the supplier one reuses a single MySqlCommand by changing its CommandText. Most
' queries add a placeholder row with UNION, and the date pickers start at today and tomorrow. The
' search itself is left to _SearchWarehouseDeliveryOrderList.
Imports System.Web
Imports Newtonsoft.Json
Imports MySqlConnector
Imports System.Net.Mail
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports BarcodeLib.Barcode

Partial Public Class WarehouseDeliveryOrderList
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub WarehouseDeliveryOrderList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Control.CheckForIllegalCrossThreadCalls = False

        'Suppliers
        Dim SupplierQuery As New MySqlCommand
        Dim SupplierQueryDt As New DataTable
        ' UNION merges a placeholder with supplier_id 0 into the active suppliers. ORDER BY 2
        ' sorts on the name column, so where the placeholder lands depends on how its leading
        ' dashes compare with real names, and SelectedIndex 0 picks whichever row sorts first.
        SupplierQuery.CommandText = "SELECT 0 as 'supplier_id', '--Elija una opcion--' as 'supplier_name' UNION SELECT supplier_id, supplier_name FROM supplier WHERE active = 1 ORDER BY 2"
        SupplierQueryDt = _GetDataTable(SupplierQuery)
        With SupplierIdLB
            .DataSource = SupplierQueryDt
            .DisplayMember = "supplier_name"
            .ValueMember = "supplier_id"
            .SelectedIndex = 0
        End With

        'CUSTOMER
        Dim V_GetSaleOrderHeaderListQuery As New MySqlCommand
        Dim V_GetSaleOrderHeaderListTbl As New DataTable
        ' Only customers with a type 1 order added in the last month appear. GROUP BY
        V_GetSaleOrderHeaderListQuery.CommandText = "SELECT 0 AS 'customer_id', '--Todos--' AS 'customer_name' UNION SELECT customer_id,customer_name FROM v_getSaleOrderHeaderList WHERE 1=1 AND (sale_order_type_id = 1) AND (date_add>=CURDATE() + INTERVAL '-1' MONTH) GROUP BY customer_id, customer_name ORDER BY 2;"
        V_GetSaleOrderHeaderListTbl = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With CustomerIdLB
            .DataSource = V_GetSaleOrderHeaderListTbl
            .DisplayMember = "customer_name"
            .ValueMember = "customer_id"
            .SelectedIndex = 0
        End With

        'STATUS
        Dim StatusDt As New DataTable
        ' The command from the customer query is reused. Only its text changes, so each
        ' _GetDataTable call runs the latest CommandText.
        V_GetSaleOrderHeaderListQuery.CommandText = "SELECT 0 AS 'sale_order_status_id', '--Todos--' AS 'status_name' UNION SELECT sale_order_status_id,status_name FROM sale_order_status ORDER BY 2;"
        StatusDt = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With StatusIdLB
            .DataSource = StatusDt
            .DisplayMember = "status_name"
            .ValueMember = "sale_order_status_id"
            .SelectedIndex = 0
        End With

        'ESTADO DE REDISTRIBUCION
        Dim EstadoDt As New DataTable
        V_GetSaleOrderHeaderListQuery.CommandText = "SELECT '--Todos--' AS 'status_name' UNION SELECT status_name FROM sale_mkp_status ORDER BY 1;"
        EstadoDt = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With ChannelStatusLB
            .DataSource = EstadoDt
            .DisplayMember = "status_name"
            .ValueMember = "status_name"
            .SelectedIndex = 0
        End With

        Dim OrderTypeDt As New DataTable
        V_GetSaleOrderHeaderListQuery.CommandText = "SELECT 1 AS 'sale_order_type_id', '--Todos--' AS 'order_sale_name' UNION SELECT sale_order_type_id,order_sale_name FROM sale_order_type ORDER BY 2;"
        OrderTypeDt = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With OrderTypeCB
            .DataSource = OrderTypeDt
            .DisplayMember = "order_sale_name"
            .ValueMember = "sale_order_type_id"
            .SelectedIndex = 0
        End With

        Dim ActionDt As New DataTable
        ' There is no placeholder row. If no active action exists for this form, the table is
        ' empty and no item is selected.
        V_GetSaleOrderHeaderListQuery.CommandText = "select action_name from merchant_action where action_active = 1 and action_form = 'WarehouseDeliveryOrderList' order by action_order;"
        ActionDt = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With ActionMerchantCB
            .DataSource = ActionDt
            .DisplayMember = "action_name"
            .ValueMember = "action_name"
            If ActionDt.Rows.Count > 0 Then .SelectedIndex = 0
        End With

        'Carrier
        Dim CarrierDt As New DataTable
        ' As with the redistribution states, the value is the carrier name itself. UNION removes
        ' duplicate rows, so two active carriers with the same name show as one item.
        V_GetSaleOrderHeaderListQuery.CommandText = "SELECT '--Todos--' AS 'carrier_name' UNION SELECT carrier_name FROM carrier WHERE active = 1 ORDER BY 1;"
        CarrierDt = _GetDataTable(V_GetSaleOrderHeaderListQuery)
        With CarrierListLB
            .DataSource = CarrierDt
            .DisplayMember = "carrier_name"
            .ValueMember = "carrier_name"
            .SelectedIndex = 0
        End With

        'Fechas
        DateTimePicker1.Value = Date.Now.AddDays(0)
        ' Both values come from Date.Now, so the time of day is kept. A load at 10:00 gives a
        ' range from 10:00 today to 10:00 tomorrow.
        DateTimePicker2.Value = Date.Now.AddDays(1)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' No arguments are passed, so the search must take its filter values from the form's
        ' state.
        Call _SearchWarehouseDeliveryOrderList()
    End Sub

End Class
