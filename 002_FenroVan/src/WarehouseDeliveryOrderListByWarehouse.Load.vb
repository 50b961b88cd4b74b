Imports MySqlConnector
Imports Newtonsoft.Json
Imports Telerik.WinControls
Imports MerchantBLL.Functions
Imports System.Data.SqlClient

Imports PdfPrintingNet

Partial Public Class WarehouseDeliveryOrderListByWarehouse
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub WarehouseDeliveryOrderListByWarehouse_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim command As MySqlCommand = New MySqlCommand
        Dim ds_channel_list As DataSet
        Dim ds_status_list As DataSet
        Dim ds_channel_status_list As DataSet
        Dim ds_carrier_list As DataSet
        Dim ds_form_action_list As DataSet
        Dim ds_warehouse_list As DataSet

        ' Only customers with type-1 sale orders added in the past month are listed. ORDER BY 2
        ' sorts the placeholder together with the names, so index 0 is whichever row sorts first.
        command.CommandText = "SELECT 0 AS 'customer_id', '--Todos--' AS 'customer_name' UNION SELECT customer_id,customer_name FROM v_getSaleOrderHeaderList WHERE 1=1 AND (sale_order_type_id = 1) AND (date_add>=CURDATE() + INTERVAL '-1' MONTH) GROUP BY customer_id, customer_name ORDER BY 2;"
        ds_channel_list = _GetDataSet(command, "ds_channel_list")

        With CustomerIdLB
            .DataSource = ds_channel_list.Tables(0)
            .DisplayMember = "customer_name"
            .ValueMember = "customer_id"
            .SelectedIndex = 0
        End With

        ' Order statuses are limited to ids 2, 6, 7 and 11, plus the placeholder with id 0.
        command.CommandText = "SELECT 0 AS 'sale_order_status_id', '--Todos--' AS 'status_name' UNION SELECT sale_order_status_id,status_name FROM sale_order_status WHERE sale_order_status_id in (2,6,7,11) ORDER BY 2;"
        ds_status_list = _GetDataSet(command, "ds_status_list")
        With StatusIdLB
            .DataSource = ds_status_list.Tables(0)
            .DisplayMember = "status_name"
            .ValueMember = "sale_order_status_id"
            .SelectedIndex = 0
        End With

        command.CommandText = "SELECT '--Todos--' AS 'status_name' UNION SELECT status_name FROM sale_mkp_status ORDER BY 1;"
        ds_channel_status_list = _GetDataSet(command, "ds_status_list")
        With ChannelStatusLB
            .DataSource = ds_channel_status_list.Tables(0)
            .DisplayMember = "status_name"
            ' The value is the status name itself, so a selection yields text rather than an id.
            .ValueMember = "status_name"
            .SelectedIndex = 0
        End With

        command.CommandText = "SELECT '--Todos--' AS 'carrier_name' UNION SELECT carrier_name FROM carrier WHERE active = 1 ORDER BY 1;"
        ds_carrier_list = _GetDataSet(command, "ds_carrier_list")
        With CarrierListLB
            .DataSource = ds_carrier_list.Tables(0)
            .DisplayMember = "carrier_name"
            .ValueMember = "carrier_name"
            .SelectedIndex = 0
        End With

        ' Actions are matched to this form by name and sorted by action_order. The list can be
        ' empty, so SelectedIndex is set only when rows exist.
        command.CommandText = "select action_name from merchant_action where action_active = 1 and action_form = 'WarehouseDeliveryOrderListbyWarehouse' order by action_order;"
        ds_form_action_list = _GetDataSet(command, "ds_form_action_list")
        With ActionMerchantCB
            .DataSource = ds_form_action_list.Tables(0)
            .DisplayMember = "action_name"
            .ValueMember = "action_name"
            If ds_form_action_list.Tables(0).Rows.Count > 0 Then .SelectedIndex = 0
        End With

        ' Reads the first row of ds_userinfo. A warehouse_id of 0 lists every active type-1
        ' warehouse plus the placeholder; any other id lists only that warehouse.
        If ds_userinfo.Tables(0).Rows(0)("warehouse_id") = 0 Then
            command.CommandText = "SELECT 0 AS 'warehouse_id', '--Todos--' AS 'reference' UNION select warehouse_id, reference from warehouse where warehouse_type_id = 1 and active = 1;"
        Else
            command.CommandText = "select warehouse_id, reference from warehouse where warehouse_id = @warehouse_id;"
            command.Parameters.AddWithValue("@warehouse_id", ds_userinfo.Tables(0).Rows(0)("warehouse_id"))
        End If

        ds_warehouse_list = _GetDataSet(command, "ds_warehouse_list")
        With WarehouseIdCB
            .DataSource = ds_warehouse_list.Tables(0)
            .DisplayMember = "reference"
            .ValueMember = "warehouse_id"
            .SelectedIndex = 0
        End With

        ' The default range runs from now to the same time tomorrow.
        DateTimePicker1.Value = DateTime.Now.AddDays(0)
        DateTimePicker2.Value = DateTime.Now.AddDays(1)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        _SearchWarehouseDeliveryOrderList()
    End Sub
End Class
