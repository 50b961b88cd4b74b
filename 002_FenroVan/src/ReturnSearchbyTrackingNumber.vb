''' <summary>
''' A Windows form that finds sale orders by a scanned or typed tracking number and opens either
''' their return or their sale detail. The search runs on Enter or on the search button. It tries
''' four queries against different shipping sources in a fixed order, and the first one that returns
''' rows fills the grid. A double-click on the return column opens the existing return, or creates
''' one after confirmation. A double-click on the first column opens a modal detail form for that
''' sale order. Cell formatting colours the order id by the row's mediation status.
''' </summary>
Public Class ReturnSearchbyTrackingNumber
    ''' <summary>
    ''' Character 13 is the carriage return sent by the Enter key, so a barcode scanner that ends
    ''' each read with Enter starts the search without a button click.
    ''' </summary>
    Private Sub TextBox1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TrackingNumberTxt.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then
            _search()
        End If
    End Sub

    ''' <summary>
    ''' Builds one command whose single LIKE parameter is shared by four fallback queries. The
    ''' queries read the Mercado Libre mediation shipping table, the sale order detail view, the
    ''' shipping label table and finally the return info view. The first query with any rows wins,
    ''' and only its DataSet reaches the grid.
    ''' </summary>
    Private Sub _search()
        Dim cmd As New MySqlConnector.MySqlCommand

        Dim ds As DataSet
        Dim registros As Integer
        Dim pass As Boolean = False

        pass = False

        ' The raw text is read once here, and the carrier is chosen only from its length, never
        ' from its content.
        Dim Tracking_number As String = TrackingNumberTxt.Text
        Dim Proveedor As String

        ' Inputs of 34 or more characters are treated as Fedex and cut to 12 characters starting
        ' at index 22. For a 34-character scan that is the final 12 characters (indexes 22 to 33).
        ' Longer input still takes indexes 22 to 33.
        If Len(Tracking_number) >= 34 Then
            Proveedor = "Fedex"
            Tracking_number = Tracking_number.Substring(22, 12)
        ElseIf Len(Tracking_number) = 10 Then
            ' A 10-character number is labelled DHL and searched unchanged.
            Proveedor = "DHL"
        ElseIf Len(Tracking_number) = 22 Then
            ' A 22-character number is labelled Estafeta and searched unchanged.
            Proveedor = "Estafeta"
        Else
            ' Any other length, including empty text, falls through to "Otro".
            Proveedor = "Otro"
        End If

        ' The grid is emptied before the queries run, so a search with no results leaves it blank
        ' rather than showing the previous rows.
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing

        ' Percent signs on both sides make this a substring match. A short fragment such as "123"
        ' matches every tracking number containing it. Empty text becomes "%%", which matches
        ' every row with a non-null tracking number. The parameter stays on the command, so each
        ' later query reuses it unchanged.
        cmd.Parameters.AddWithValue("@tracking_number", "%" & Tracking_number & "%")
        ' The correlated subquery picks the newest return, by date_created, whose reference order
        ' number equals the mediation record's order id. Orders with no return get NULL in
        ' id_return, which the double-click handler uses to decide whether to create one.
        cmd.CommandText = "SELECT
	                b.sale_order_id,
	                b.reference_order_number,
	                b.product_id,
	                b.seller_sku,
	                b.product_name,
	                b.supplier_name,
	                b.quantity,
	                (
                SELECT
	                `x1`.`id_return` 
                FROM
	                `return` `x1` 
                WHERE
	                ( CONVERT ( `x1`.`reference_order_number` USING utf8 ) = `a`.`meli_oid` ) 
                ORDER BY
	                `x1`.`date_created` DESC 
	                LIMIT 1 
	                ) AS `id_return`,
	                a.tracking_number,
	                b.mediation_status 
                FROM
	                m_melimediations_shipping_details a
	                LEFT JOIN v_getSaleOrderDetailList2 b ON a.meli_oid = b.reference_order_number 
                WHERE
	                a.tracking_number LIKE @tracking_number"
        ' The table name given to the fetch helper is the same for every attempt; only Tables(0)
        ' is read afterwards.
        ds = _GetDataSet(cmd, "shipping_info")
        registros = ds.Tables(0).Rows.Count

        ' Each fallback runs only when the previous query returned zero rows, so a hit in an
        ' earlier source hides any matches in later ones.
        If registros <= 0 Then
            pass = False
            ' This second attempt searches the sale order detail view directly, using its own
            ' tracking number and mediation status.
            cmd.CommandText = "SELECT
	                a.sale_order_id,
	                a.reference_order_number,
	                a.product_id,
	                a.seller_sku,
	                a.product_name,
	                a.supplier_name,
	                a.quantity,
	                (
                SELECT
	                `x1`.`id_return` 
                FROM
	                `return` `x1` 
                WHERE
	                ( CONVERT ( `x1`.`reference_order_number` USING utf8 ) = `a`.`reference_order_number` ) 
                ORDER BY
	                `x1`.`date_created` DESC 
	                LIMIT 1 
	                ) AS `id_return`,
	                a.tracking_number,
	                a.mediation_status 
                FROM
	                v_getSaleOrderDetailList2 a 
                WHERE
	                a.tracking_number LIKE @tracking_number"
            ds = _GetDataSet(cmd, "shipping_info")
            registros = ds.Tables(0).Rows.Count
            ' The third attempt runs only if both the mediation table and the detail view found
            ' nothing.
            If registros <= 0 Then
                pass = False
                ' Label records are joined to order details by sale_order_id. The LEFT JOIN keeps
                ' a label row even without a matching order, leaving the order columns NULL.
                cmd.CommandText = "SELECT
	                    b.sale_order_id,
	                    b.reference_order_number,
	                    b.product_id,
	                    b.seller_sku,
	                    b.product_name,
	                    b.supplier_name,
	                    b.quantity,
	                    (
                    SELECT
	                    `x1`.`id_return` 
                    FROM
	                    `return` `x1` 
                    WHERE
	                    ( CONVERT ( `x1`.`reference_order_number` USING utf8 ) = `b`.`reference_order_number` ) 
                    ORDER BY
	                    `x1`.`date_created` DESC 
	                    LIMIT 1 
	                    ) AS `id_return`,
	                    a.tracking_number,
	                    b.mediation_status 
                    FROM
	                    shipping_label_info AS a
	                    LEFT JOIN v_getSaleOrderDetailList2 AS b ON b.sale_order_id = a.sale_order_id 
                    WHERE
	                    a.tracking_number LIKE @tracking_number"
                ds = _GetDataSet(cmd, "shipping_info")
                registros = ds.Tables(0).Rows.Count
                ' The last attempt reads the return info view, which already carries id_return. It
                ' has no mediation status, so an empty string is selected to keep the same column
                ' set as the other queries.
                If registros <= 0 Then
                    pass = False
                    cmd.CommandText = "SELECT
	                                        a.sale_order_id,
	                                        a.reference_order_number,
	                                        a.product_id,
	                                        a.seller_sku,
	                                        a.product_name,
	                                        a.supplier_name,
	                                        a.quantity,
	                                        a.id_return,
	                                        a.tracking_number,
                                            '' AS mediation_status 
                                        FROM
	                                        mu_v_returninfo AS a 
                                        WHERE
	                                        a.tracking_number LIKE @tracking_number"
                    ' When this fetch is reached, ds holds its result whether or not it has rows.
                    ' That matters only because pass decides whether the grid is bound.
                    ds = _GetDataSet(cmd, "shipping_info")
                    registros = ds.Tables(0).Rows.Count

                    ' pass ends True exactly when one of the four queries returned at least one
                    ' row.
                    If registros <= 0 Then
                        pass = False
                    Else
                        pass = True
                    End If
                Else
                    pass = True
                End If

            Else
                pass = True
            End If
        Else
            pass = True
        End If

        ' With no rows from any source, only a message is shown and the grid stays cleared.
        If pass = False Then
            MsgBox("Sin resultados en la busqueda", MsgBoxStyle.Critical, "Sin resultados")
        Else

            ' Columns are declared by hand with AutoGenerateColumns off, so only these 12 bound
            ' names appear, in this order. Their positions matter: the double-click handler tests
            ' column indexes 7 and 0.
            DataGridView1.AutoGenerateColumns = False
            DataGridView1.ColumnCount = 12
            DataGridView1.Columns(0).Name = "sale_order_id"
            DataGridView1.Columns(0).HeaderText = "#SOiD"
            DataGridView1.Columns(0).DataPropertyName = "sale_order_id"
            DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(0).ReadOnly = True
            DataGridView1.Columns(1).Name = "reference_order_number"
            DataGridView1.Columns(1).HeaderText = "PedidoCanal"
            DataGridView1.Columns(1).DataPropertyName = "reference_order_number"
            DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(1).ReadOnly = True
            DataGridView1.Columns(2).Name = "product_id"
            DataGridView1.Columns(2).HeaderText = "SKU"
            DataGridView1.Columns(2).DataPropertyName = "product_id"
            DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(2).ReadOnly = True
            DataGridView1.Columns(3).Name = "seller_sku"
            DataGridView1.Columns(3).HeaderText = "SellerSku"
            DataGridView1.Columns(3).DataPropertyName = "seller_sku"
            DataGridView1.Columns(3).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(3).ReadOnly = True
            DataGridView1.Columns(4).Name = "product_name"
            DataGridView1.Columns(4).HeaderText = "Item"
            DataGridView1.Columns(4).DataPropertyName = "product_name"
            DataGridView1.Columns(4).AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
            DataGridView1.Columns(4).ReadOnly = True
            DataGridView1.Columns(5).Name = "supplier_name"
            DataGridView1.Columns(5).HeaderText = "PRoveedor"
            DataGridView1.Columns(5).DataPropertyName = "supplier_name"
            DataGridView1.Columns(5).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(5).ReadOnly = True
            DataGridView1.Columns(6).Name = "quantity"
            DataGridView1.Columns(6).HeaderText = "Cantidad"
            DataGridView1.Columns(6).DataPropertyName = "quantity"
            DataGridView1.Columns(6).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(6).ReadOnly = True
            DataGridView1.Columns(7).Name = "id_return"
            DataGridView1.Columns(7).HeaderText = "#DevID"
            DataGridView1.Columns(7).DataPropertyName = "id_return"
            DataGridView1.Columns(7).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(7).ReadOnly = True
            DataGridView1.Columns(8).Name = "tracking_number"
            DataGridView1.Columns(8).HeaderText = "TrackingNumber"
            DataGridView1.Columns(8).DataPropertyName = "tracking_number"
            DataGridView1.Columns(8).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(8).ReadOnly = True
            DataGridView1.Columns(9).Name = "return_tracking_number"
            DataGridView1.Columns(9).HeaderText = "ReturnTrackingNumber"
            DataGridView1.Columns(9).DataPropertyName = "return_tracking_number"
            DataGridView1.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(9).ReadOnly = True
            DataGridView1.Columns(10).Name = "return_shipment_provider"
            DataGridView1.Columns(10).HeaderText = "return_shipment_provider"
            DataGridView1.Columns(10).DataPropertyName = "return_shipment_provider"
            DataGridView1.Columns(10).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            DataGridView1.Columns(10).ReadOnly = True
            ' return_shipment_provider stays hidden but must exist as a grid column, because the
            ' double-click handler reads it by name from the current row.
            DataGridView1.Columns(10).Visible = False

            DataGridView1.Columns(11).Name = "mediation_status"
            DataGridView1.Columns(11).HeaderText = "mediation_status"
            DataGridView1.Columns(11).DataPropertyName = "mediation_status"
            DataGridView1.Columns(11).ReadOnly = True
            ' mediation_status is hidden but kept, because CellFormatting reads it by name to
            ' colour each row.
            DataGridView1.Columns(11).Visible = False

            ' No query selects the return's carrier, so every row carries the one read from the
            ' scanned number's length above, and a double-click creates the return with it.
            ds.Tables(0).Columns.Add("return_shipment_provider", GetType(String), "'" & Proveedor & "'")
            ' Binding happens last, after the computed carrier column is added to the table, so
            ' every grid column finds its data property.
            DataGridView1.DataSource = ds.Tables(0)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same search as pressing Enter in the text box.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        _search()
    End Sub

    ''' <summary>
    ''' Clears the grid columns, the data and the input. CellFormatting then finds no
    ''' mediation_status column and exits early.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DataGridView1.Columns.Clear()
        DataGridView1.DataSource = Nothing
        TrackingNumberTxt.Text = ""
    End Sub

    ''' <summary>
    ''' Handles double-clicks on column 7 (return id) and column 0 (sale order id); clicks on other
    ''' columns do nothing.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' A header double-click has row index -1 and has no data row to act on.
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = 7 Then
            Dim return_id As Integer
            ' A NULL return id means no return was found for the order, so a new return is
            ' created; otherwise the existing one is opened.
            If IsDBNull(DataGridView1.CurrentRow.Cells("id_return").Value) Then
                'creo la devolucion
                return_id = 0
                ' Rows from a LEFT JOIN without a matching order have a NULL product_id, and a
                ' return cannot be built without the order detail.
                If IsDBNull(DataGridView1.CurrentRow.Cells("product_id").Value) Then
                    MsgBox("El pedido no tiene detalle para crear la devolucion", MsgBoxStyle.Critical, "Sin detalle")
                    Exit Sub
                End If
                Dim DialogResult As Integer
                DialogResult = Telerik.WinControls.RadMessageBox.Show("¿Desea crear una devolucion de este pedido?", "Aviso", MessageBoxButtons.YesNo, Telerik.WinControls.RadMessageIcon.Question)
                If DialogResult = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
                ' Cell values are converted implicitly to Integer and String here. quantity is
                ' converted the same way further down.
                Dim product_id As Integer = DataGridView1.CurrentRow.Cells("product_id").Value
                Dim seller_sku As String = DataGridView1.CurrentRow.Cells("seller_sku").Value
                Dim reference_order_number As String = DataGridView1.CurrentRow.Cells("reference_order_number").Value
                Dim id_return_status_type As Integer = 1
                Dim tracking_number As String = DataGridView1.CurrentRow.Cells("tracking_number").Value
                Dim id_shipment_provider As Integer
                ' This is the constant carrier text added to every row after the search, derived
                ' from the scan length.
                Dim return_shipment_provider As String = DataGridView1.CurrentRow.Cells("return_shipment_provider").Value
                ' Carrier names map to fixed provider ids. Fedex gives 1 and DHL gives 5. A name
                ' containing UPS gives 8. Estafeta and "Otro" match none of the tests, so both get
                ' 4.
                If InStr(1, return_shipment_provider, "Fedex") > 0 Or InStr(1, return_shipment_provider, "FedEx") > 0 Then
                    id_shipment_provider = 1
                ElseIf InStr(1, return_shipment_provider, "DHL") > 0 Or InStr(1, return_shipment_provider, "Express") > 0 Then
                    id_shipment_provider = 5
                ElseIf InStr(1, return_shipment_provider, "UPS") > 0 Or InStr(1, return_shipment_provider, "UPS") > 0 Then
                    id_shipment_provider = 8
                Else
                    id_shipment_provider = 4
                End If

                ' These ids and the note are fixed for every automatically created return; nothing
                ' on the form changes them.
                Dim reason_code_id As Integer = 1
                Dim attention_type_id As Integer = 5
                Dim return_status_id As Integer = 7
                Dim quantity As Integer = DataGridView1.CurrentRow.Cells("quantity").Value
                Dim obs As String = "Creada automaticamente"

                Dim cn As New MerchantBLLWPF.Modelos.clsConexion
                ' The order header is looked up by the channel reference number. Its first row
                ' supplies the sale_order_id passed to the new return, so at least one matching
                ' header row is required.
                Dim soData As DataTable = cn.TraeDataTable("SELECT * FROM sale_order_header WHERE reference_order_number=@reference_order_number", New MySqlConnector.MySqlParameter() {New MySqlConnector.MySqlParameter("@reference_order_number", reference_order_number)}, CommandType.Text)
                ' _addReturn receives the collected values and returns the new return's id, which
                ' is then handed to the returns form.
                return_id = _addReturn(product_id, seller_sku, reference_order_number, id_return_status_type, tracking_number, id_shipment_provider, reason_code_id, attention_type_id, return_status_id, quantity, obs, soData.Rows(0).Item("sale_order_id"))
                ' Disposing the default form instance first means the next access to ReturnsForm
                ' creates a new instance. The form therefore opens clean with only the values set
                ' below. It is shown modeless, so this search form stays usable.
                ReturnsForm.Dispose()
                ReturnsForm.SourceLBL.Text = 0
                ReturnsForm.ReturnIdTXT.Text = return_id
                ReturnsForm.Show()
            Else
                ' An existing return is opened the same way as a newly created one, through a
                ' fresh ReturnsForm with SourceLBL set to 0.
                return_id = DataGridView1.CurrentRow.Cells("id_return").Value
                ReturnsForm.Dispose()
                ReturnsForm.SourceLBL.Text = 0
                ReturnsForm.ReturnIdTXT.Text = return_id
                ReturnsForm.Show()
            End If

        ElseIf e.ColumnIndex = 0 Then
            ' The detail form is disposed before the NULL check, so an old instance is discarded
            ' even when this click then exits.
            SaleOrderDetailForm.Dispose()

            ' Rows from the label LEFT JOIN can lack an order, and then there is nothing to open.
            If IsDBNull(DataGridView1.CurrentRow.Cells("sale_order_id").Value) Then Exit Sub
            Dim sale_order_id As Integer
            sale_order_id = DataGridView1.CurrentRow.Cells("sale_order_id").Value
            Dim ds As DataSet
            Dim cmd As New MySqlConnector.MySqlCommand
            ' The id is concatenated into the SQL text instead of passed as a parameter; it comes
            ' from an Integer variable. The first returned row fills the form, so the view must
            ' have a row for this order.
            cmd.CommandText = "SELECT * FROM mu_v_bitacoraventas_light WHERE sale_order_id = " & sale_order_id
            ds = _GetDataSet(cmd, "sale_info")
            SaleOrderDetailForm.SaleOrderDetailIdLBL.Text = ds.Tables(0).Rows(0).Item("sale_order_detail_id")
            SaleOrderDetailForm.CustomerIdLBL.Text = ds.Tables(0).Rows(0).Item("customer_id")
            SaleOrderDetailForm.ProductNameTxt.Text = ds.Tables(0).Rows(0).Item("product_name")
            SaleOrderDetailForm.SaleOrderStatusIdTxt.Text = ds.Tables(0).Rows(0).Item("sale_order_status_id")
            SaleOrderDetailForm.SaleOrderStatusNameTxt.Text = ds.Tables(0).Rows(0).Item("status_name")
            ' Nullable columns get placeholders: "NA" for the recipient, 0 for the shipping id
            ' number, and empty text for the reference, carrier, tracking and shipping status.
            If IsDBNull(ds.Tables(0).Rows(0).Item("shipping_recipient")) Then
                SaleOrderDetailForm.PaymentNameTxt.Text = "NA"
            Else
                SaleOrderDetailForm.PaymentNameTxt.Text = ds.Tables(0).Rows(0).Item("shipping_recipient")
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("shipping_id_number")) Then
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = 0
            Else
                SaleOrderDetailForm.ShippingIdNumberTxt.Text = ds.Tables(0).Rows(0).Item("shipping_id_number")
            End If
            SaleOrderDetailForm.SODateAddTxt.Text = ds.Tables(0).Rows(0).Item("date_add").ToString
            SaleOrderDetailForm.ProductIdTXT.Text = ds.Tables(0).Rows(0).Item("product_id")
            SaleOrderDetailForm.SellerSkuTxt.Text = ds.Tables(0).Rows(0).Item("seller_sku")
            SaleOrderDetailForm.SupplierNameTxt.Text = ds.Tables(0).Rows(0).Item("supplier_name")
            SaleOrderDetailForm.QuantityTxt.Text = ds.Tables(0).Rows(0).Item("quantity")
            SaleOrderDetailForm.SupplierIdTxt.Text = ds.Tables(0).Rows(0).Item("supplier_id")
            SaleOrderDetailForm.CostTaxExcTxt.Text = 0
            SaleOrderDetailForm.CostTaxIncTxt.Text = 0

            If IsDBNull(ds.Tables(0).Rows(0).Item("reference_order_number")) Then
                SaleOrderDetailForm.ReferenceOrderTxt.Text = ""
            Else
                SaleOrderDetailForm.ReferenceOrderTxt.Text = ds.Tables(0).Rows(0).Item("reference_order_number")
            End If
            SaleOrderDetailForm.ChannelTxt.Text = ds.Tables(0).Rows(0).Item("customer_name")

            If IsDBNull(ds.Tables(0).Rows(0).Item("carrier_name")) Then
                SaleOrderDetailForm.CarrierTxt.Text = ""
            Else
                SaleOrderDetailForm.CarrierTxt.Text = ds.Tables(0).Rows(0).Item("carrier_name")
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("tracking_number")) Then
                SaleOrderDetailForm.TrackingNumberTxt.Text = ""
            Else
                SaleOrderDetailForm.TrackingNumberTxt.Text = ds.Tables(0).Rows(0).Item("tracking_number")
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("ml_shipping_status")) Then
                SaleOrderDetailForm.ShippingStatus.Text = ""
            Else
                SaleOrderDetailForm.ShippingStatus.Text = ds.Tables(0).Rows(0).Item("ml_shipping_status")
            End If


            ' Kit orders keep TabPage2. A NULL or zero is_kit removes that tab and sets isKitLBL
            ' to 0.
            If IsDBNull(ds.Tables(0).Rows(0).Item("is_kit")) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                SaleOrderDetailForm.isKitLBL.Text = 0
            Else
                If ds.Tables(0).Rows(0).Item("is_kit") = 0 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage2")
                    SaleOrderDetailForm.isKitLBL.Text = 0
                Else
                    SaleOrderDetailForm.isKitLBL.Text = 1
                End If
            End If

            ' Only orders with more than one item keep TabPage3. For example, count_items of 1 or
            ' NULL removes the tab and sets isCartLBL to 0, while 3 keeps it and sets 1.
            If IsDBNull(ds.Tables(0).Rows(0).Item("count_items")) Then
                SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                SaleOrderDetailForm.isCartLBL.Text = 0
            Else
                If ds.Tables(0).Rows(0).Item("count_items") <= 1 Then
                    SaleOrderDetailForm.MainTab.TabPages.RemoveByKey("TabPage3")
                    SaleOrderDetailForm.isCartLBL.Text = 0
                Else
                    SaleOrderDetailForm.isCartLBL.Text = 1
                End If
            End If


            SaleOrderDetailForm.SaleOrderIdTxt.Text = sale_order_id

            ' Opened as a modal dialog, unlike the returns form, so this handler waits until the
            ' detail form closes.
            SaleOrderDetailForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Runs for each cell as it is painted. It colours only the sale_order_id cell, using the row's
    ''' hidden mediation_status value.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting
        If e.RowIndex < 0 Then Exit Sub
        ' Formatting can run while the grid has no bound columns, for example after a cleared
        ' search, and looking up a missing column by name would fail.
        If DataGridView1.Columns("mediation_status") Is Nothing Then
            Exit Sub
        End If
        Dim celValue As Object = DataGridView1.Rows(e.RowIndex).Cells("mediation_status").Value
        ' A NULL status is treated as an empty string, so rows from the return info view, whose
        ' status is always empty, get the default colour.
        Dim celVal As String = If(IsDBNull(celValue), "", celValue)

        ' Opened claims or disputes get red, closed ones yellow, and both return states blue.
        If celVal = "claim_opened" Or celVal = "dispute_opened" Then
            DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.IndianRed
        ElseIf celVal = "claim_closed" Or celVal = "dispute_closed" Then
            DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightYellow
        ElseIf celVal = "return_opened" Or celVal = "return_closed" Then
            DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.LightSkyBlue
        Else
            ' Any other status resets the cell to white, so a reused row does not keep the colour
            ' of a previous status.
            DataGridView1.Rows(e.RowIndex).Cells("sale_order_id").Style.BackColor = Color.White
        End If

    End Sub

End Class
