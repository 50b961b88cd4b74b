Imports System.IO

Partial Public Class WarehouseDeliveryOrderListByWarehouse
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Ticks the "chk" cell of every row, hidden or not. Button5_Click then writes out each row
    ''' whose first cell (index 0) holds True.
    ''' </summary>
    Private Sub LinkSelectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkSelectAll.LinkClicked
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows(i).Cells("chk").Value = True
        Next
    End Sub

    ''' <summary>
    ''' Clears the same "chk" cell on every row. An export run straight after this writes only the
    ''' header line.
    ''' </summary>
    Private Sub LinkUnselectAll_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkUnselectAll.LinkClicked
        For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
            Me.DataGridView1.Rows(i).Cells("chk").Value = False
        Next
    End Sub

    ' Enter (character 13) in the search box runs the same search as Buscar.
    Private Sub SearchTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles SearchTxt.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then
            _SearchWarehouseDeliveryOrderList()
        End If
    End Sub

    ' Writes the ticked rows, every column, separated by ";" to salidas_almacen_<mes><dia><minuto>.txt.
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The time is read once and formatted as yyyyMMddHHmmssfff, a 17-digit stamp down to
        ' milliseconds, so two exports seconds apart get different file names.
        Dim fecha As Date = DateTime.Now
        Dim sPath As String = "C:\MerchantExportCBT"
        ' Creates the export folder the first time it is needed. Later runs find it and skip this
        ' step.
        If Not Directory.Exists(sPath) Then
            Directory.CreateDirectory(sPath)
        End If
        ' File.CreateText replaces any file with the same name and writes UTF-8 text.
        Dim objWriter As StreamWriter = File.CreateText(sPath & "\salidas_almacen_" & fecha.ToString("yyyyMMddHHmmssfff") & ".txt")
        Dim separador As String = ";"
        ' num is the last column index. The IIf adds ";" after every column but the last, so three
        ' columns come out as "a;b;c".
        Dim num As Integer = DataGridView1.Columns.Count - 1
        Dim rowstring As String = ""
        For k As Integer = 0 To num
            ' The header uses each column's Name, not its header text, with any ";" removed so
            ' that a name cannot split into two fields.
            rowstring += Replace(DataGridView1.Columns(k).Name, separador, "") & IIf(k < num, separador, "")
        Next
        objWriter.WriteLine(rowstring)
        For j As Integer = 0 To DataGridView1.Rows.Count - 1
            ' Column 0 is taken as the tick box. CBool(Nothing) is False, so rows that were never
            ' ticked are skipped.
            If CBool(DataGridView1.Rows(j).Cells(0).Value) Then
                rowstring = ""
                For i As Integer = 0 To num
                    ' Empty cells, whether DBNull or Nothing, are written as "NA", so every data
                    ' line keeps the same number of fields as the header.
                    If IsDBNull(DataGridView1.Rows(j).Cells(i).Value) Or IsNothing(DataGridView1.Rows(j).Cells(i).Value) Then
                        rowstring += "NA" & IIf(i < num, separador, "")
                    Else
                        ' CR and LF are removed so that a multi-line value stays on one record
                        ' line. For example, "Calle 1" + CRLF + "Int 2" becomes "Calle 1Int 2";
                        ' ";" is removed on the next line.
                        Dim texto As String = DataGridView1.Rows(j).Cells(i).Value.ToString.Replace(Chr(13), "").Replace(Chr(10), "")
                        rowstring += Replace(texto, separador, "") & IIf(i < num, separador, "")
                    End If
                Next
                objWriter.WriteLine(rowstring)
            End If
        Next
        ' Close flushes the file before the message box appears and before Process.Start opens the
        ' folder.
        objWriter.Close()
        MsgBox("Se exporto correctamente")
        Process.Start(sPath)
    End Sub

    ' A double-click on the #SO_iD column opens the order's detail, as in the sales log.
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Only column index 2 reacts, and header clicks (RowIndex -1) are ignored. The test is by
        ' position, so moving columns changes which one opens the detail.
        If e.ColumnIndex <> 2 OrElse e.RowIndex < 0 Then
            Exit Sub
        End If
        ' The row is read from CurrentRow, not from Rows(e.RowIndex).
        Dim fila As DataGridViewRow = Me.DataGridView1.CurrentRow
        SaleOrderDetailForm.SaleOrderDetailIdLBL.Text = fila.Cells("sale_order_detail_id").Value
        SaleOrderDetailForm.CustomerIdLBL.Text = fila.Cells("customer_id").Value
        SaleOrderDetailForm.ProductNameTxt.Text = fila.Cells("product_name").Value
        SaleOrderDetailForm.SaleOrderStatusIdTxt.Text = fila.Cells("sale_order_status_id").Value
        SaleOrderDetailForm.SaleOrderStatusNameTxt.Text = fila.Cells("status_name").Value
        ' Cells that can be null fall back to "NA", 0 or "". The other cells are assigned
        ' directly.
        SaleOrderDetailForm.PaymentNameTxt.Text = If(IsDBNull(fila.Cells("shipping_recipient").Value), "NA", fila.Cells("shipping_recipient").Value)
        SaleOrderDetailForm.ShippingIdNumberTxt.Text = If(IsDBNull(fila.Cells("shipping_id_number").Value), 0, fila.Cells("shipping_id_number").Value)
        SaleOrderDetailForm.SODateAddTxt.Text = fila.Cells("date_add").Value.ToString
        SaleOrderDetailForm.ProductIdTXT.Text = fila.Cells("product_id").Value
        SaleOrderDetailForm.SellerSkuTxt.Text = fila.Cells("seller_sku").Value
        SaleOrderDetailForm.SupplierNameTxt.Text = fila.Cells("supplier_name").Value
        SaleOrderDetailForm.QuantityTxt.Text = fila.Cells("quantity").Value
        SaleOrderDetailForm.SupplierIdTxt.Text = fila.Cells("supplier_id").Value
        SaleOrderDetailForm.CostTaxExcTxt.Text = If(IsDBNull(fila.Cells("product_avg_cost").Value), 0, fila.Cells("product_avg_cost").Value)
        SaleOrderDetailForm.ReferenceOrderTxt.Text = If(IsDBNull(fila.Cells("reference_order_number").Value), "", fila.Cells("reference_order_number").Value)
        SaleOrderDetailForm.ChannelTxt.Text = fila.Cells("customer_name").Value
        SaleOrderDetailForm.CarrierTxt.Text = If(IsDBNull(fila.Cells("carrier_name").Value), "", fila.Cells("carrier_name").Value)
        SaleOrderDetailForm.TrackingNumberTxt.Text = If(IsDBNull(fila.Cells("tracking_number").Value), "", fila.Cells("tracking_number").Value)
        SaleOrderDetailForm.ShippingStatus.Text = If(IsDBNull(fila.Cells("shipping_status").Value), "", fila.Cells("shipping_status").Value)
        ' OrElse keeps the "= 0" test from running on DBNull. Orders that are not kits lose
        ' TabPage2 and get isKitLBL 0; kits keep the tab and get 1.
        If IsDBNull(fila.Cells("is_kit").Value) OrElse fila.Cells("is_kit").Value = 0 Then
            SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
            SaleOrderDetailForm.isKitLBL.Text = 0
        Else
            SaleOrderDetailForm.isKitLBL.Text = 1
        End If
        ' A null count_items or a count of 0 or 1 removes TabPage3 and sets isCartLBL to 0. A
        ' count of 3 keeps the tab and sets it to 1.
        If IsDBNull(fila.Cells("count_items").Value) OrElse fila.Cells("count_items").Value <= 1 Then
            SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
            SaleOrderDetailForm.isCartLBL.Text = 0
        Else
            SaleOrderDetailForm.isCartLBL.Text = 1
        End If
        ' The order id is set last, and ShowDialog then blocks until the detail form closes.
        SaleOrderDetailForm.SaleOrderIdTxt.Text = fila.Cells("sale_order_id").Value
        SaleOrderDetailForm.ShowDialog()
    End Sub

    ' Colours as the sales log: the order by its mediation state, the SKU and item of kits.
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        ' Header rows are skipped, and so are grids without a mediation_status column, for example
        ' before any data is bound.
        If e.RowIndex < 0 Or DataGridView1.Columns("mediation_status") Is Nothing Then Return
        Dim fila As DataGridViewRow = Me.DataGridView1.Rows(e.RowIndex)
        Dim MedStatus As String = If(IsDBNull(fila.Cells("mediation_status").Value), "", fila.Cells("mediation_status").Value)
        ' Open claims and disputes turn red, closed ones turn yellow, and returns turn blue
        ' whether open or closed. A null status becomes "" and turns white.
        If MedStatus = "claim_opened" Or MedStatus = "dispute_opened" Then
            fila.Cells("sale_order_id").Style.BackColor = Color.IndianRed
        ElseIf MedStatus = "claim_closed" Or MedStatus = "dispute_closed" Then
            fila.Cells("sale_order_id").Style.BackColor = Color.LightYellow
        ElseIf MedStatus = "return_opened" Or MedStatus = "return_closed" Then
            fila.Cells("sale_order_id").Style.BackColor = Color.LightSkyBlue
        Else
            fila.Cells("sale_order_id").Style.BackColor = Color.White
        End If
        ' When is_kit is null, both cells keep their current colour. A value of 1 turns them
        ' beige, and any other value turns them white.
        If Not IsDBNull(fila.Cells("is_kit").Value) Then
            Dim color_kit As Color = If(fila.Cells("is_kit").Value = 1, Color.Beige, Color.White)
            fila.Cells("seller_sku").Style.BackColor = color_kit
            fila.Cells("product_name").Style.BackColor = color_kit
        End If
    End Sub
End Class
