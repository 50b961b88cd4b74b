Imports MerchantBLLWPF.Modelos
Imports MerchantBLLWPF.Modelos.clsPDF
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports MySqlConnector
Imports System.Threading
Imports System.Xml


Partial Public Class WarehouseDeliveryOrderListByWarehouse
    Inherits RadForm


    ''' <summary>
    ''' Runs the action chosen in ActionMerchantCB over every checked row of DataGridView1. Each
    ''' order is handled on its own: a failure is logged or shown, and the loop moves on. The
    ''' exceptions are an Exit Sub or an uncaught exception, which end the run.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' idBoletaEstatus receives each row's sale_order_status_id as text, so every status test
        ' later compares against the string "6". A DBNull status cell cannot become a String, so
        ' it throws and ends the whole run.
        Dim idBoletaEstatus As String

        ' The prompt runs before the action is read. It appears for every action, including
        ' downloads and status changes that build no picking list.
        Dim r = RadMessageBox.Show("¿Al imprimir estos pedidos generará un picking list, desea continuar?", "Aviso", MessageBoxButtons.YesNo, RadMessageIcon.Question)
        ' Answering No ends the click before the action list or the grid is read. Nothing is
        ' printed, downloaded or updated, and the log grid keeps what it held before.
        If (r = DialogResult.No) Then
            Exit Sub
        End If

        ' These four values sit at method scope and every action branch shares them. Each checked
        ' row overwrites them before they are used, so a later order never reads an earlier row's
        ' values through them.
        Dim id As Integer
        Dim id_det As Integer
        Dim product_id As Integer
        Dim quantity As Integer
        ' SelectedValue is read once here. The Select Case below uses that value even though
        ' `action` is reused later.
        Dim action As String = ActionMerchantCB.SelectedValue
        ' Each Case is its own batch mode over the checked rows. A value that matches no Case,
        ' including an empty or missing selection, runs nothing after the prompt and shows no
        ' message.
        Select Case action
            Case "ImprimirGuia", "ReImprimeGuia"

                ' The log grid is cleared so it lists only this run. It is shown after the loop.
                FenroVan.WarehouseDeliveryOrderListLog.DataGridView1.Rows.Clear()
                ' The chosen warehouse is read once per click and sent with every picking-list
                ' entry. ToString on a missing selection throws a NullReferenceException before
                ' any row is processed.
                warehouse_id = WarehouseIdCB.SelectedValue.ToString
                Dim isComboPackage As DataSet
                Dim product_name As String
                Dim supplier_name As String
                ' Only a first print builds a picking list. "ReImprimeGuia" goes straight to the
                ' labels and still moves the order status below.
                If action = "ImprimirGuia" Then
                    Dim numrandom As Integer
                    Dim picking_code As String
                    ' Randomize with no argument seeds Rnd from the system timer, so each click
                    ' draws a different sequence.
                    Randomize()
                    ' Rnd returns a value from 0 up to but not including 1, so numrandom runs from
                    ' 1 to 100000. The code is that number followed by yyMMdd with no separator.
                    ' For example, 4821 becomes "4821" plus six date digits, so codes are 7 to 12
                    ' characters long. Two runs on the same day share a code only if they draw the
                    ' same number.
                    numrandom = Int(100000 * Rnd() + 1)            'genera numero aleatorio de 100000 hasta 1
                    picking_code = CStr(numrandom) + String.Format("{0:yyMMdd}", DateTime.Now.AddDays(0))
                    For Each row As DataGridViewRow In DataGridView1.Rows
                        ' CBool turns an unset checkbox cell (Nothing) into False. A DBNull value
                        ' would throw.
                        If CBool(row.Cells("chk").Value) = True Then
                            ' The cell is assigned to an Integer, so a non-numeric or DBNull
                            ' sale_order_id throws here. That stops the run before the label pass
                            ' starts.
                            id = row.Cells("sale_order_id").Value 'pedido id
                            product_name = row.Cells("product_name").Value 'producto
                            supplier_name = row.Cells("supplier_name").Value
                            ' An order already in another picking list is logged and left out of
                            ' this one. Its label is still printed by the loop below.
                            If (ModelWarehouse._CanAddPickingList(id)) Then
                                ' The call is made once per checked row, not once per order. An
                                ' order that appears on two checked detail rows is tested and
                                ' added twice, both times with the same picking_code and
                                ' warehouse_id.
                                ModelWarehouse._addPickingList(id, picking_code, warehouse_id)
                            Else
                                ' Log rows always hold three strings: the order id, "OK" or
                                ' "ERROR", and a message. The Integer id is turned into text as
                                ' the array is built.
                                Dim line2 As String() = New [String]() {id, "ERROR", "Pedido en otro Picking List"}
                                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                            End If
                        End If

                    Next
                    ' If _CanPrintPickingList refuses the code, no picking list is printed. The
                    ' labels below are still processed.
                    If (ModelWarehouse._CanPrintPickingList(picking_code)) Then
                        ' The picking list is tested and printed once per click. This happens
                        ' after every checked row has been offered to it, so a single code covers
                        ' all orders accepted in this run.
                        ModelWarehouse._printPickingList(picking_code)
                    End If
                End If

                Dim shippingNumber As String
                Dim reference_order_number As String
                Dim seller_sku As String

                Dim shipping_recipient As String
                Dim customer_id As Integer
                Dim tracking_number As String

                ' This is the second pass over the same grid. Every checked row is processed,
                ' whatever happened to it in the picking-list pass above.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    If CBool(row.Cells("chk").Value) = True Then
                        ' The label pass reads every value again from its own row. A row that
                        ' failed in the picking-list pass therefore still gets its label processed
                        ' from fresh data.
                        id = row.Cells("sale_order_id").Value 'pedido id
                        ' id_det goes with id into every status call below, so each status write
                        ' names the exact detail line of the checked row.
                        id_det = row.Cells("sale_order_detail_id").Value
                        ' A numeric status becomes its text form here. For example, 6 becomes "6",
                        ' which is the exact form the status tests compare against.
                        idBoletaEstatus = row.Cells("sale_order_status_id").Value 'id estatus
                        product_id = row.Cells("product_id").Value 'producto id
                        ' quantity is the order line's count. Every per-unit kit count below is
                        ' multiplied by it.
                        quantity = row.Cells("quantity").Value 'cantidad
                        If IsDBNull(row.Cells("carrier_name").Value) Then
                            ' `action` now holds this row's carrier name. The outer Select Case
                            ' has already chosen its branch, so overwriting it does not change the
                            ' running action. From here on it never holds "ImprimirGuia" again.
                            action = ""
                        Else
                            action = row.Cells("carrier_name").Value ' paqueteria
                        End If
                        ' From here on, a carrier_name of "19" is handled exactly like "99Min".
                        ' That is the value the 99Min tests for customers 27, 86, 87 and 81 look
                        ' for.
                        If action = "19" Then
                            action = "99Min"
                        End If

                        ' customer_id alone chooses the Select Case branch below. It is assigned
                        ' to an Integer, so a DBNull cell throws and ends the run.
                        customer_id = row.Cells("customer_id").Value
                        ' Any error reading this cell leaves shippingNumber as "0" instead of
                        ' stopping the batch.
                        Try
                            If IsDBNull(row.Cells("shipping_id_number")) Then
                                ' The Integer 0 becomes the string "0", the same no-value marker
                                ' used for tracking_number.
                                shippingNumber = 0
                            Else
                                shippingNumber = row.Cells("shipping_id_number").Value
                            End If
                        Catch ex As Exception
                            shippingNumber = 0
                        End Try

                        ' These four cells are assigned to Strings with no DBNull test, so a null
                        ' in any of them throws and ends the run. tracking_number and
                        ' shipping_recipient, by contrast, get fixed defaults.
                        reference_order_number = row.Cells("reference_order_number").Value
                        seller_sku = row.Cells("seller_sku").Value
                        product_name = row.Cells("product_name").Value
                        supplier_name = row.Cells("supplier_name").Value
                        If IsDBNull(row.Cells("tracking_number").Value) Then 'si contiene 0 esta vacio, sino contiene un guia
                            tracking_number = "0"
                        Else
                            tracking_number = row.Cells("tracking_number").Value
                        End If

                        ' A missing recipient becomes "NA" in this print flow. The download flow
                        ' below uses "SinNombre" for the same case.
                        If IsDBNull(row.Cells("shipping_recipient").Value) Then
                            shipping_recipient = "NA"
                        Else
                            shipping_recipient = row.Cells("shipping_recipient").Value
                        End If
                        ' CInt throws on a DBNull is_kit cell, so every row needs a kit flag. Only
                        ' exactly 1 counts as a kit.
                        Dim is_combo = CInt(row.Cells("is_kit").Value)

                        If is_combo = 1 Then
                            ' The kit table must have at least one row. It must also carry
                            ' seller_sku plus the per-unit count column each branch reads:
                            ' P_quantity, p_quantity or quantity, and P_kit_product_id in the
                            ' first kit loop. Branches that read Rows(0) throw on an empty kit.
                            ' DataTable column names match without regard to case, so P_quantity
                            ' and p_quantity are the same column.
                            Dim ds = ModelWarehouse._getKitItems(product_id)
                            isComboPackage = ds
                        Else
                            ' Every later use of isComboPackage sits behind is_combo = 1, so
                            ' Nothing here is never read.
                            isComboPackage = Nothing
                        End If

                        ' These Dims have initializers, so unlike the printer variables further
                        ' down they are reset to "0" for every row. A branch that never touches
                        ' one of them sees "0", never the previous order's label.
                        Dim resultado As String = "0"
                        Dim resultado2 = "0"


                        Dim content As String = "0"
                        Dim estatusPublica = "0"
                        ' Each customer branch fetches the label, converts it, picks a printer
                        ' from the carrier name, prints, moves the status and logs. The string "0"
                        ' is the no-label marker in all of them.
                        Select Case customer_id
                            ' Customers 27, 86 and 87 share one flow: a mdlMercadoLibre session,
                            ' then a label chosen by tracking number and isMultiguia count, then a
                            ' carrier rework, then printer routing by carrier name.
                            Case 27, 86, 87
                                ' These carriers get only an error row: no label, no print and no
                                ' status change.
                                If action = "to_be_agreed" Or action = "Entrega Personal" Then
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se puede imprimir guia de entrega personal"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    ' For tracking numbers containing "MEL", only a count of 0
                                    ' takes the mdlMercadoLibre fetch. Any other count uses the
                                    ' stored or merged label.
                                    Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                    ' A new mdlMercadoLibre is created for every row. That one
                                    ' instance does the fetch, the early rework and the late
                                    ' carrier rework for the order.
                                    Dim mel As New mdlMercadoLibre
                                    ' Login runs for every row in this branch, before any label
                                    ' call, even when the label is later read from storage.
                                    mel.Login()
                                    ' Tracking numbers without "MEL" always use the stored, merged
                                    ' or downloaded label below.
                                    If InStr(1, tracking_number, "MEL") > 0 Then
                                        If isMultiguia = 0 Then
                                            Dim clspdf As New clsPDF
                                            If is_combo = 1 Then
                                                Dim skuKit As String = ""
                                                Dim p_id As String = ""
                                                Dim quant As String = ""
                                                ' The three lists use "/" as separator, with a
                                                ' trailing "/". Example: a kit of 2 × A (kit product
                                                ' 11) and 1 × B (kit product 12) with order quantity
                                                ' 3 gives skuKit "A:6/B:3/", p_id "11:6/12:3/" and
                                                ' quant "6/3/".
                                                For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                                    skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("P_quantity") * quantity) & "/"
                                                    p_id += isComboPackage.Tables(0).Rows(i).Item("P_kit_product_id") & ":" & (isComboPackage.Tables(0).Rows(i).Item("P_quantity") * quantity) & "/"
                                                    quant += (isComboPackage.Tables(0).Rows(i).Item("P_quantity") * quantity) & "/"
                                                Next
                                                estatusPublica = "0"
                                                ' The fetch uses shippingNumber, which is "0" when
                                                ' the shipping_id_number cell could not be read,
                                                ' together with the order id as text.
                                                content = mel.GetLabelPDF(shippingNumber, CStr(id))
                                                ' Names are matched exactly. "DHL  a sucursal" has
                                                ' two spaces and must match the cell text exactly.
                                                ' Unlisted names get the same ManipulatePdfMEL
                                                ' treatment as "Paquetexpress normal a domicilio".
                                                Select Case action
                                                    Case "Paquetexpress normal a domicilio"
                                                        content = mel.ManipulatePdfMEL(content, id)
                                                    Case "Estafeta Estándar Domicilio"
                                                        content = mel.ManipulatePdfEstafeta(content, id)
                                                    Case "DHL", "FedEx a sucursal", "Express", "FedEx Express Saver", "DHL  a sucursal"
                                                        content = mel.ManipulatePdfDHL(content, id)
                                                    Case Else
                                                        content = mel.ManipulatePdfMEL(content, id)
                                                End Select
                                                ' Base64Converter receives the order's own
                                                ' seller_sku and quantity, even for kits.
                                                content = clspdf.Base64Converter(content, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                            Else
                                                ' This non-kit path does the same fetch, carrier
                                                ' rework and Base64Converter call as the kit path.
                                                ' The only difference is that it builds no kit
                                                ' lists.
                                                estatusPublica = "0"
                                                content = mel.GetLabelPDF(shippingNumber, CStr(id))
                                                Select Case action
                                                    Case "Paquetexpress normal a domicilio"
                                                        content = mel.ManipulatePdfMEL(content, id)
                                                    Case "Estafeta Estándar Domicilio"
                                                        content = mel.ManipulatePdfEstafeta(content, id)
                                                    Case "DHL", "FedEx a sucursal", "Express", "FedEx Express Saver", "DHL  a sucursal"
                                                        content = mel.ManipulatePdfDHL(content, id)
                                                    Case Else
                                                        content = mel.ManipulatePdfMEL(content, id)
                                                End Select
                                                content = clspdf.Base64Converter(content, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                            End If
                                        Else
                                            estatusPublica = "0"
                                            If isMultiguia < 1 Then
                                                'no hay multiguia, solo una guia
                                                content = ModelWarehouse._getTrackingNumberBase64(id, 1, False)

                                            Else
                                                'si hay multigui, se tiene que agregar en un solo archivo pdf, no se pueden agregar en distintos
                                                content = ModelWarehouse._mergeTrackingLabelBase4(id, isMultiguia, 1, action)
                                                ' A merge failure is logged here, and the download
                                                ' below is still tried. One order can therefore get
                                                ' two error rows.
                                                If content = "0" Then
                                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo unir multiguia, revise que las guias esten correctas"}
                                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                                End If
                                            End If

                                            ' Fallback order: the stored label (or the merged
                                            ' multi-label) first, then a fresh download. Only when
                                            ' both give "0" is the order logged as having no
                                            ' label.
                                            If content = "0" Then
                                                ' The download fallback passes the order's own
                                                ' seller_sku and quantity, even for kits. Kit lists
                                                ' are built only after a label exists.
                                                content = ModelWarehouse._downloadB64_MLLabel_BETA(id, shippingNumber, product_id, seller_sku, quantity, action)
                                            End If
                                            If content = "0" Then
                                                Dim line2 As String() = New [String]() {id, "ERROR", "No se ha creado guia o no se puede descargar de api"}
                                                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                            Else
                                                If is_combo = 1 Then
                                                    Dim skuKit As String = ""
                                                    For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                                        ' This builds "+"-joined lists with a trailing "+".
                                                        ' Example: a kit of 2 × A and 1 × B with order
                                                        ' quantity 3 gives skuKit "A:6+B:3+", stamped with
                                                        ' the order's quantity 3.
                                                        skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("quantity") * quantity) & "+"
                                                    Next
                                                    content = ModelWarehouse._base64converter(content, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                                Else
                                                    content = ModelWarehouse._base64converter(content, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' For tracking numbers without "MEL", a count below 1 (0
                                        ' included) reads the single stored label. A count of 1 or
                                        ' more merges all labels into one, just as in the branch
                                        ' above.
                                        estatusPublica = "0"
                                        If isMultiguia < 1 Then
                                            'no hay multiguia, solo una guia
                                            content = ModelWarehouse._getTrackingNumberBase64(id, 1, False)

                                        Else
                                            'si hay multigui, se tiene que agregar en un solo archivo pdf, no se pueden agregar en distintos
                                            content = ModelWarehouse._mergeTrackingLabelBase4(id, isMultiguia, 1, action)
                                            If content = "0" Then
                                                Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo unir multiguia, revise que las guias esten correctas"}
                                                WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                            End If
                                        End If

                                        If content = "0" Then
                                            ' A "0" from storage or merge leads to one fresh
                                            ' download before the order is given up.
                                            content = ModelWarehouse._downloadB64_MLLabel_BETA(id, shippingNumber, product_id, seller_sku, quantity, action)
                                        End If
                                        If content = "0" Then
                                            Dim line2 As String() = New [String]() {id, "ERROR", "No se ha creado guia o no se puede descargar de api"}
                                            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                        Else
                                            If is_combo = 1 Then
                                                Dim skuKit As String = ""

                                                For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                                    ' Example: a kit of 1 × C and 3 × D with order
                                                    ' quantity 4 gives skuKit "C:4+D:12+".
                                                    skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("p_quantity") * quantity) & "+"
                                                Next

                                                content = ModelWarehouse._base64converter(content, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                            Else
                                                content = ModelWarehouse._base64converter(content, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                            End If
                                        End If
                                    End If
                                    ' VB compares Nothing as an empty string, so this test does
                                    ' not throw on Nothing. And evaluates both sides either way.
                                    If content <> "0" And Not IsNothing(content) Then
                                        ' One command object serves both setting reads of a
                                        ' carrier branch. Each read replaces CommandText before
                                        ' _execScalar runs.
                                        Dim pdfImpresora1 As New MySqlCommand
                                        ' Name starts as "LASER", so any carrier branch that reads
                                        ' no setting prints on the laser path.
                                        Dim Name As String = "LASER"
                                        Dim line As String
                                        ' These Dims have no initializer. VB does not reset such
                                        ' block locals on each pass of the loop, so a branch below
                                        ' that leaves line, isPrintP or resultadoImp unassigned
                                        ' passes on the value from the previous order. A branch
                                        ' that needs a known value has to assign it itself.
                                        Dim isPrintP As Boolean
                                        Dim resultadoImp As Integer
                                        ' These exact carrier names are tested before the "FEDEX"
                                        ' substring test below. So "FedEx a sucursal" and "FedEx
                                        ' Express Saver" always take this branch, with page range
                                        ' "x-x", and never reach ManipulatePdf or the
                                        ' PRINT_RANGE_FEDEX setting.
                                        If action = "FedEx a sucursal" Or action = "Express" Or action = "DHL" Or action = "FedEx Express Saver" Or action = "DHL  a sucursal" Then
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_FEDEX';"
                                            Name = ModelMain._execScalar(pdfImpresora1)

                                            ' These exact names always print range "x-x" with one
                                            ' copy, whatever the isMultiguia count. Only
                                            ' LABEL_PRINT_ML_FEDEX is read for them.
                                            line = "x-x"
                                            isPrintP = False
                                            resultadoImp = 1
                                        Else
                                            If InStr(1, UCase(action), "FEDEX") > 0 Then
                                                If isMultiguia = 0 Then 'si no existe multiguia se imprime, si existe , no se imprime con laser
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_FEDEX';"
                                                    ' With a count of 0 the page range comes from the
                                                    ' PRINT_RANGE_FEDEX setting. With merged labels
                                                    ' "x-x" is used instead.
                                                    line = ModelMain._execScalar(pdfImpresora1)
                                                Else
                                                    line = "x-x"
                                                End If
                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_FEDEX';"
                                                ' The printer setting is read in both cases.
                                                ' LABEL_PRINT_ML_FEDEX therefore decides between
                                                ' thermal and laser for every FedEx name that
                                                ' reaches this branch.
                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                ' This FedEx rework runs on the converter's output.
                                                ' It is reached only by FedEx names that are not in
                                                ' the exact list above.
                                                content = mel.ManipulatePdf(content, id)

                                                ' isPrintP True goes only to the laser call. The
                                                ' thermal call is never given isPrintP.
                                                isPrintP = True
                                                resultadoImp = 1
                                            Else
                                                ' Exact upper-case comparison. "Redpack" matches,
                                                ' but "Redpack Express" falls to the default "x-x"
                                                ' branch.
                                                If action.ToUpper = "REDPACK" Then
                                                    ' Redpack reads the FedEx range and printer
                                                    ' settings. Changing PRINT_RANGE_FEDEX or
                                                    ' LABEL_PRINT_ML_FEDEX therefore also changes how
                                                    ' Redpack labels print.
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_FEDEX';"
                                                    line = ModelMain._execScalar(pdfImpresora1)
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_FEDEX';"
                                                    Name = ModelMain._execScalar(pdfImpresora1)
                                                    content = mel.ManipulatePdfRedPack(content, id)
                                                    resultadoImp = 1
                                                Else
                                                    ' ToUpper makes this a whole-string match in any
                                                    ' letter case. "Paquetexpress" matches, but
                                                    ' "Paquetexpress normal a domicilio" does not and is
                                                    ' handled further down with the PRINT_RANGE_MELI
                                                    ' setting.
                                                    If action.ToUpper = "PAQUETEXPRESS" Then
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_PAQUETE_EXPRESS';"
                                                        line = ModelMain._execScalar(pdfImpresora1)
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_PAQUETEXPRESS';"
                                                        Name = ModelMain._execScalar(pdfImpresora1)
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        If InStr(1, UCase(action), "ESTAFETA") > 0 Then
                                                            ' The Estafeta rework runs on the converter output
                                                            ' before the settings are read. For a "MEL" label
                                                            ' named "Estafeta Estándar Domicilio",
                                                            ' ManipulatePdfEstafeta and Base64Converter have
                                                            ' already run on it, so this second rework is
                                                            ' applied on top.
                                                            content = mel.ManipulatePdfEstafeta2(content, id)
                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_ESTAFETA';"
                                                            line = ModelMain._execScalar(pdfImpresora1)

                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_ESTAFETA';"
                                                            Name = ModelMain._execScalar(pdfImpresora1)
                                                            isPrintP = False
                                                            resultadoImp = 1
                                                        Else
                                                            ' Any name containing "HANDU", in any letter case,
                                                            ' prints range "1-1" with isPrintP True. The
                                                            ' LABEL_PRINT_ML_HANDU setting picks the printer.
                                                            If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_HANDU';"
                                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                                line = "1-1"
                                                                isPrintP = True
                                                                resultadoImp = 1
                                                            Else
                                                                ' This exact name prints with the MELI range and the
                                                                ' LABEL_PRINT_ML_MelDistribucion printer setting,
                                                                ' after ManipulatePdfPaqueteExpress. On a "MEL"
                                                                ' label it has already been through ManipulatePdfMEL
                                                                ' earlier.
                                                                If (action = "Paquetexpress normal a domicilio") Then
                                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_MELI';"
                                                                    line = ModelMain._execScalar(pdfImpresora1)
                                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_MelDistribucion';"
                                                                    Name = ModelMain._execScalar(pdfImpresora1)
                                                                    content = mel.ManipulatePdfPaqueteExpress(content, id)
                                                                    isPrintP = False
                                                                    resultadoImp = 1
                                                                Else
                                                                    ' These two exact names share the range and printer
                                                                    ' settings of the name above, but get no rework at
                                                                    ' this stage.
                                                                    If (action = "MEL Distribution") Or (action = "Agencias Mercado Libre") Then
                                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_MELI';"
                                                                        line = ModelMain._execScalar(pdfImpresora1)
                                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_MelDistribucion';"
                                                                        Name = ModelMain._execScalar(pdfImpresora1)
                                                                        isPrintP = False
                                                                        resultadoImp = 1
                                                                    Else
                                                                        ' This is an exact, case-sensitive match on
                                                                        ' "IENVIOS". Any other spelling or longer name falls
                                                                        ' to the default.
                                                                        If (action = "IENVIOS") Then
                                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'PRINT_RANGE_IENVIOS';"
                                                                            line = ModelMain._execScalar(pdfImpresora1)
                                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_IENVIOS';"
                                                                            Name = ModelMain._execScalar(pdfImpresora1)
                                                                            content = mel.ManipulatePdfIENVIOS(content, id)
                                                                            isPrintP = False
                                                                            resultadoImp = 1
                                                                        Else
                                                                            If (action = "99Min") Then
                                                                                ' Only the printer setting is read for "99Min". line
                                                                                ' is not assigned in this branch.
                                                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_ML_99MIN';"
                                                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                                                content = mel.ManipulatePdf99Min(content, id)
                                                                                isPrintP = False
                                                                                resultadoImp = 1
                                                                            Else
                                                                                ' Name is still "LASER" here, so every carrier not
                                                                                ' matched above goes to the laser call with range
                                                                                ' "x-x" and isPrintP False.
                                                                                line = "x-x" 'impresora termica por default
                                                                                isPrintP = False
                                                                                resultadoImp = 1
                                                                            End If
                                                                        End If
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' Only the exact setting value "ZEBRA" takes the thermal
                                        ' path, and every other value goes to laser. The print
                                        ' call receives only the order id, copy count and page
                                        ' range, not the label text built above, so the converter
                                        ' and rework calls have to stay ahead of it.
                                        If Name = "ZEBRA" Then
                                            ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                        Else
                                            ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                        End If

                                        ' Only a status of exactly "6" is moved to 7. Any other
                                        ' current status is kept and the order just gets a
                                        ' tracking entry for 7. Every customer branch below
                                        ' repeats this same rule.
                                        If idBoletaEstatus = "6" Then
                                            ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        Else
                                            ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        End If
                                        ' The OK row is written only after the print call and the
                                        ' status write both return. An exception in either leaves
                                        ' no OK row and stops the run.
                                        Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    ElseIf estatusPublica <> "0" And Not IsNothing(estatusPublica) Then
                                        RAWPOSPrinter.SendStringToPrinter(ModelUser.ds_userinfo.Tables(0).Rows(0)("printer1"), estatusPublica)
                                        If idBoletaEstatus = "6" Then
                                            ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        Else
                                            ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        End If
                                        Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    Else
                                        ' This row is added whenever content ended as "0" or
                                        ' Nothing. An order that already logged a merge or
                                        ' download error therefore gets another row here, so it
                                        ' can end with up to three.
                                        Dim line2 As String() = New [String]() {id, "ERROR", "No se puede imprimir guia"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    End If
                                End If
                            ' A successful download skips _base64converter and is reworked only in
                            ' some carrier branches below. The stored-label fallback in the Else
                            ' part is converted first.
                            Case 23
                                ' Customer 23 first downloads through _downloadB64_LNLabel_BETA.
                                ' The call passes shippingNumber, reference_order_number and
                                ' product_id, plus either the order's SKU and quantity or the
                                ' first kit item's.
                                If is_combo = 1 Then
                                    ' Here, and in the other single-item kit calls below, only the
                                    ' first kit row is sent, with its count multiplied by the
                                    ' order quantity. Example: a first item with count 2 and order
                                    ' quantity 3 sends 6.
                                    resultado2 = ModelWarehouse._downloadB64_LNLabel_BETA(id, shippingNumber, reference_order_number, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("p_quantity") * quantity)))
                                Else
                                    resultado2 = ModelWarehouse._downloadB64_LNLabel_BETA(id, shippingNumber, reference_order_number, product_id, seller_sku, quantity)
                                End If

                                estatusPublica = "Fedex"

                                If resultado2 <> "0" And Not IsNothing(resultado2) Then

                                    ' The grid row may have been loaded before the download above,
                                    ' so an empty tracking number is read again from
                                    ' sale_order_header.
                                    If tracking_number = "0" Then
                                        Dim pdfImpresora3 As New MySqlCommand
                                        ' The query text is built by concatenating the Integer id.
                                        ' For example, order 512 gives "... WHERE sale_order_id =
                                        ' 512".
                                        pdfImpresora3.CommandText = "SELECT tracking_number FROM sale_order_header WHERE sale_order_id = " & id
                                        tracking_number = ModelMain._execScalar(pdfImpresora3)
                                    End If

                                    ' If the value is still "0", the downloaded label is dropped,
                                    ' and the order gets no print and no status change.
                                    If tracking_number = "0" Then
                                        Dim line1 As String() = New [String]() {id, "ERROR", "No se pudo imprimir guia"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line1)
                                    Else
                                        Dim pdfImpresora1 As New MySqlCommand
                                        ' One mdlLinio instance per printed order does the carrier
                                        ' rework in this branch.
                                        Dim cls_web As New mdlLinio

                                        Dim Name As String = "LASER"
                                        Dim line As String
                                        Dim isPrintP As Boolean
                                        Dim resultadoImp As Integer

                                        ' Tests run top to bottom and the first match wins. A name
                                        ' containing both "FedEx" and "Express" is treated as
                                        ' FedEx.
                                        If InStr(1, UCase(action), "FEDEX") > 0 Then

                                            ' In this download path only FedEx, HANDU and "99
                                            ' MINUTOS" names read a printer setting. Estafeta, the
                                            ' "1-2" group and the default keep "LASER".
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LN_FEDEX';"
                                            Name = ModelMain._execScalar(pdfImpresora1)

                                            line = "1-1"
                                            resultado2 = cls_web.ManipulatePdf(resultado2, id)
                                            resultadoImp = 1
                                        Else

                                            If InStr(1, UCase(action), "ESTAFETA") > 0 Then

                                                ' Estafeta names print range "1-1" on laser, with no
                                                ' setting read and no rework.
                                                line = "1-1"
                                                isPrintP = False
                                                resultadoImp = 1
                                            Else
                                                ' A bare InStr result counts as True when it is not
                                                ' zero, so the "Estándar" test behaves like the > 0
                                                ' tests.
                                                If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") Or InStr(1, action, "Linio Fleet - Vans") > 0 Then
                                                    ' Each of the four substrings is tested
                                                    ' case-sensitively, so a name with "dhl" in lower
                                                    ' case falls through to the later tests.
                                                    line = "1-2"
                                                    isPrintP = False
                                                    resultadoImp = 1
                                                Else
                                                    If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LN_HANDU';"
                                                        Name = ModelMain._execScalar(pdfImpresora1)
                                                        line = "1-1"
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        ' Any name containing "99 MINUTOS", in any letter
                                                        ' case, reads LABEL_PRINT_LN_99MINUTOS and gets
                                                        ' ManipulateLinio99minutos. A carrier_name of "19",
                                                        ' renamed "99Min" earlier, does not contain "99
                                                        ' MINUTOS" and takes the default instead.
                                                        If InStr(1, UCase(action), "99 MINUTOS") > 0 Or InStr(1, UCase(action), "99 MINUTOS-NAL") > 0 Then
                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LN_99MINUTOS';"
                                                            Name = ModelMain._execScalar(pdfImpresora1)
                                                            line = "1-1"
                                                            resultado2 = cls_web.ManipulateLinio99minutos(resultado2, id)
                                                            isPrintP = True
                                                            resultadoImp = 1
                                                        Else
                                                            ' Every unmatched name gets the
                                                            ' ManipulatePdfClubPremier rework and range "x-x" on
                                                            ' laser.
                                                            line = "x-x"
                                                            resultado2 = cls_web.ManipulatePdfClubPremier(resultado2, id)
                                                            isPrintP = False
                                                            resultadoImp = 1
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                        If Name = "ZEBRA" Then
                                            ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                        Else
                                            ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                        End If
                                        If idBoletaEstatus = "6" Then
                                            ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        Else
                                            ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        End If

                                        Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    End If
                                Else
                                    ' When the download returns "0" or Nothing, the stored label
                                    ' is used instead.
                                    resultado2 = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
                                    ' This is reached only after the download failed. If the
                                    ' stored label is also "0" or Nothing, it is logged and the
                                    ' order gets no print and no status change.
                                    If resultado2 = "0" Or IsNothing(resultado2) Then
                                        Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir guia, base64 corrupto"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    Else
                                        ' The stored label is converted before printing. For kits,
                                        ' the call sends the first kit item's SKU and its
                                        ' "quantity" column multiplied by the order quantity.
                                        If is_combo = 1 Then
                                            resultado2 = ModelWarehouse._base64converter(resultado2, id, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("quantity") * quantity)), action, customer_id, reference_order_number)
                                        Else
                                            resultado2 = ModelWarehouse._base64converter(resultado2, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                        End If
                                        Dim pdfImpresora1 As New MySqlCommand
                                        Dim Name As String = "LASER"
                                        Dim line As String
                                        Dim isPrintP As Boolean
                                        Dim resultadoImp As Integer

                                        ' Unlike the download path above, this FedEx branch sets
                                        ' isPrintP True and applies no rework.
                                        If InStr(1, UCase(action), "FEDEX") > 0 Then

                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LN_FEDEX';"
                                            Name = ModelMain._execScalar(pdfImpresora1)
                                            line = "1-1"
                                            isPrintP = True
                                            resultadoImp = 1
                                        Else

                                            If InStr(1, UCase(action), "ESTAFETA") > 0 Then

                                                line = "1-1"
                                                isPrintP = False
                                                resultadoImp = 1
                                            Else
                                                ' Only "DHL" and "Express" are tested here. A name
                                                ' containing "Estándar" but neither of those falls
                                                ' through to the default "x-x".
                                                If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Then
                                                    line = "1-2"
                                                    isPrintP = False
                                                    resultadoImp = 1
                                                Else
                                                    ' Names containing "UPS", matched case-sensitively,
                                                    ' print "1-1" with isPrintP True and read no
                                                    ' setting.
                                                    If InStr(1, action, "UPS") > 0 Or InStr(1, action, "UPS") > 0 Then
                                                        line = "1-1"
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LN_HANDU';"
                                                            Name = ModelMain._execScalar(pdfImpresora1)

                                                            line = "1-1"
                                                            isPrintP = True
                                                            resultadoImp = 1
                                                        Else

                                                            line = "x-x"
                                                            isPrintP = False
                                                            resultadoImp = 1
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                        If Name = "ZEBRA" Then
                                            ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                        Else
                                            ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                        End If
                                        ' This fallback path writes the status but adds no OK row,
                                        ' so a successful print from the stored label leaves the
                                        ' order out of the log.
                                        If idBoletaEstatus = "6" Then
                                            ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        Else
                                            ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        End If
                                    End If
                                End If
                            Case 81 'walmart
                                ' Tracking numbers containing "FLA" skip the download call.
                                If InStr(1, tracking_number, "FLA") > 0 Then
                                    resultado2 = "0"
                                Else
                                    ' Kits send the first kit item's SKU and its "P_quantity"
                                    ' multiplied by the order quantity. tracking_number and
                                    ' shippingNumber go with every call.
                                    If is_combo = 1 Then
                                        resultado2 = ModelWarehouse._downloadB64_WMLabel_PANGEA(id, reference_order_number, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), (isComboPackage.Tables(0).Rows(0).Item("P_quantity") * quantity), tracking_number, shippingNumber)
                                    Else
                                        resultado2 = ModelWarehouse._downloadB64_WMLabel_PANGEA(id, reference_order_number, product_id, seller_sku, quantity, tracking_number, shippingNumber)
                                    End If
                                End If

                                ' After the download, the label to print is taken from
                                ' ContMultiguia with the count and carrier name. Only that value
                                ' decides whether and what is printed below.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                resultado = ContMultiguia(isMultiguia, id, action)
                                ' Only a result longer than 100 characters is treated as label
                                ' data and sent through the converter. "0" and other short replies
                                ' skip it and are then judged by the test below.
                                If Len(resultado) > 100 Then
                                    resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                End If
                                ' One mdlWalmart instance per row does the carrier rework once a
                                ' label exists.
                                Dim clsmerchant As New mdlWalmart
                                If resultado <> "0" And Not IsNothing(resultado) Then
                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    Dim line As String
                                    Dim isPrintP As Boolean
                                    Dim resultadoImp As Integer

                                    ' A carrier_name of "1" also takes the FedEx path.
                                    If InStr(1, UCase(action), "FEDEX") > 0 Or action = "1" Then
                                        ' FedEx names, and carrier "1", read LABEL_PRINT_WM_FEDEX.
                                        ' They get the ManipulatePdf rework and print range "1-1"
                                        ' with isPrintP False.
                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_WM_FEDEX';"
                                        Name = ModelMain._execScalar(pdfImpresora1)

                                        resultado = clsmerchant.ManipulatePdf(resultado, id)
                                        line = "1-1"

                                        isPrintP = False

                                        resultadoImp = 1
                                    Else
                                        ' This is an exact, case-sensitive match, so other
                                        ' Estafeta names fall through. For example, "Estafeta
                                        ' Estándar" contains "Estándar" and takes the "1-2" branch
                                        ' below.
                                        If action = "ESTAFETA" Then
                                            line = "1-1"
                                            resultado = clsmerchant.ManipulatePdfEstafeta(resultado, id)
                                            isPrintP = False

                                            resultadoImp = 1
                                        Else
                                            ' Any name containing "REDPACK", in any letter case,
                                            ' is reworked with ManipulatePdfRedPack and prints
                                            ' "x-x".
                                            If InStr(1, UCase(action), "REDPACK") > 0 Then
                                                line = "x-x"
                                                ' REDPACK, 99Min and "WM Logistics" are sent to the
                                                ' thermal path without reading a setting.
                                                Name = "ZEBRA"
                                                resultado = clsmerchant.ManipulatePdfRedPack(resultado, id)
                                                isPrintP = False
                                                resultadoImp = 1
                                            Else
                                                ' A whole-string "PAQUETEXPRESS" match, in any
                                                ' letter case, reads LABEL_PRINT_WM_PAQUETEXPRESS
                                                ' and applies no rework.
                                                If action.ToUpper = "PAQUETEXPRESS" Then
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_WM_PAQUETEXPRESS';"
                                                    Name = ModelMain._execScalar(pdfImpresora1)
                                                    line = "x-x"
                                                    isPrintP = False

                                                    resultadoImp = 1
                                                Else
                                                    ' A name such as "Paquetexpress normal a domicilio"
                                                    ' has "express" only in lower case, so it misses
                                                    ' this case-sensitive test and falls to the default
                                                    ' "x-x".
                                                    If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") > 0 Then
                                                        line = "1-2"
                                                        isPrintP = False

                                                        resultadoImp = 1
                                                    Else
                                                        ' Any name containing "HANDU", in any letter case,
                                                        ' reads LABEL_PRINT_WM_HANDU and prints "1-1" with
                                                        ' isPrintP True.
                                                        If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_WM_HANDU';"
                                                            Name = ModelMain._execScalar(pdfImpresora1)
                                                            line = "1-1"
                                                            isPrintP = True

                                                            resultadoImp = 1
                                                        Else
                                                            If action = "99Min" Then
                                                                line = "x-x"
                                                                Name = "ZEBRA"
                                                                resultado = clsmerchant.ManipulatePdf99Min(resultado, id)
                                                                isPrintP = False

                                                                resultadoImp = 1
                                                            Else
                                                                ' Only the exact name "WM Logistics" gets
                                                                ' ManipulatePdfWM.
                                                                If action = "WM Logistics" Then
                                                                    line = "x-x"
                                                                    Name = "ZEBRA"
                                                                    resultado = clsmerchant.ManipulatePdfWM(resultado, id)
                                                                    isPrintP = False

                                                                    resultadoImp = 1
                                                                Else
                                                                    ' Unmatched names print "x-x" on laser with no
                                                                    ' rework, since Name is still "LASER".
                                                                    line = "x-x"
                                                                    isPrintP = False

                                                                    resultadoImp = 1
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    ' An order with no label from ContMultiguia is logged here,
                                    ' with no print and no status change.
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, base64"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If
                            Case 96 'elektra
                                ' Customer 96 takes its label only from ContMultiguia, with no
                                ' download and no stored-label fallback.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                resultado = ContMultiguia(isMultiguia, id, action)
                                ' The failure is logged here. The If below skips printing, and the
                                ' loop moves to the next order.
                                If resultado = "0" Or IsNothing(resultado) Then
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se creado guia para este pedido, no se puede imprimir"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If
                                If resultado <> "0" And Not IsNothing(resultado) Then
                                    If is_combo = 1 Then
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("p_quantity") * quantity)), action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If
                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    ' One mdlElektra instance does the rework for this order.
                                    Dim cls_merchant As New mdlElektra
                                    Dim line As String
                                    Dim isPrintP As Boolean
                                    Dim resultadoImp As Integer

                                    ' FedEx names read LABEL_PRINT_EK_FEDEX, are reworked with
                                    ' ManipulatePdf and print "1-1" with isPrintP True.
                                    If InStr(1, UCase(action), "FEDEX") > 0 Then
                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_EK_FEDEX';"
                                        Name = ModelMain._execScalar(pdfImpresora1)
                                        resultado = cls_merchant.ManipulatePdf(resultado, id)
                                        line = "1-1"
                                        isPrintP = True

                                        resultadoImp = 1
                                    Else
                                        ' A whole-string "PAQUETEXPRESS" match, in any letter
                                        ' case, reads LABEL_PRINT_EK_PAQUETEXPRESS and prints
                                        ' "x-x".
                                        If action.ToUpper = "PAQUETEXPRESS" Then
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_EK_PAQUETEXPRESS';"
                                            Name = ModelMain._execScalar(pdfImpresora1)

                                            line = "x-x"
                                            isPrintP = False

                                            resultadoImp = 1
                                        Else
                                            If InStr(1, UCase(action), "ESTAFETA") > 0 Then
                                                cls_merchant.ManipulatePdfEstafeta(resultado, id)
                                                ' Estafeta names read LABEL_PRINT_EK_ESTAFETA and
                                                ' print range "1-1" with isPrintP False.
                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_EK_ESTAFETA';"
                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                line = "1-1"
                                                isPrintP = False


                                                resultadoImp = 1
                                            Else
                                                ' These three substrings are case-sensitive and
                                                ' print "1-2" on laser with no setting read.
                                                If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") > 0 Then
                                                    line = "1-2"
                                                    isPrintP = False
                                                    resultadoImp = 1
                                                Else
                                                    If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_EK_HANDU';"
                                                        Name = ModelMain._execScalar(pdfImpresora1)
                                                        line = "1-1"
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        ' Unmatched names print "x-x" on laser.
                                                        line = "x-x"
                                                        isPrintP = False


                                                        resultadoImp = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If
                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    ' The failure above is logged before this test, so an order
                                    ' with no label gets two error rows: one saying no label was
                                    ' created, and this one.
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se imprimir, base64 corrupto"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If
                            Case 80, 103 'claro CS
                                ' Customers 80 and 103 merge when the count is 1 or more and
                                ' download otherwise. Both paths fall back to the stored label
                                ' before giving up.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)

                                ' A multi-label that cannot be merged is logged here, and the
                                ' stored label below is still tried for this order.
                                If isMultiguia >= 1 Then
                                    resultado = ModelWarehouse._mergeTrackingLabelBase4(id, isMultiguia, 1, action)
                                    If resultado = "0" Then
                                        Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo unir multiguia, revise que todas las guias esten correctas"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    End If
                                Else
                                    If is_combo = 1 Then
                                        ' Kits download with the first kit item's SKU and
                                        ' "P_quantity" multiplied by the order quantity. The
                                        ' carrier name and customer id are passed as well.
                                        resultado = ModelWarehouse._downloadB64_CSLabel(id, reference_order_number, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), (isComboPackage.Tables(0).Rows(0).Item("P_quantity") * quantity), action, customer_id)
                                    Else

                                        resultado = ModelWarehouse._downloadB64_CSLabel(id, reference_order_number, product_id, seller_sku, quantity, action, customer_id)
                                    End If
                                End If

                                estatusPublica = "Fedex"
                                ' A failed download or merge falls back to the stored label.
                                If resultado = "0" Or IsNothing(resultado) Then
                                    resultado = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
                                End If
                                ' A label from any of the three sources is converted and then
                                ' routed by carrier name.
                                If resultado <> "0" And Not IsNothing(resultado) Then
                                    If is_combo = 1 Then
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("P_quantity") * quantity)), action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If
                                    Dim pdfImpresora1 As New MySqlCommand
                                    ' mdlClaro does the FedEx rework in this branch.
                                    Dim clsCL As New mdlClaro

                                    Dim Name As String = "LASER"
                                    Dim cls_elektra As New mdlElektra
                                    Dim line As String
                                    Dim isPrintP As Boolean
                                    Dim resultadoImp As Integer

                                    ' FedEx names read LABEL_PRINT_CS_FEDEX and print "1-1".
                                    ' isPrintP is not set here.
                                    If InStr(1, UCase(action), "FEDEX") > 0 Then
                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_FEDEX';"
                                        Name = ModelMain._execScalar(pdfImpresora1)
                                        ' In this branch only FedEx labels are reworked, with
                                        ' ManipulatePdfSears for 103 and ManipulatePdf for 80.
                                        If customer_id = 103 Then
                                            resultado = clsCL.ManipulatePdfSears(resultado, id)
                                        Else
                                            resultado = clsCL.ManipulatePdf(resultado, id)
                                        End If

                                        line = "1-1"
                                        resultadoImp = 1
                                    Else

                                        ' Estafeta names, in any letter case, read
                                        ' LABEL_PRINT_CS_ESTAFETA and print "1-1".
                                        If InStr(1, UCase(action), "ESTAFETA") > 0 Then
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_ESTAFETA';"
                                            Name = ModelMain._execScalar(pdfImpresora1)
                                            line = "1-1"
                                            isPrintP = False
                                            resultadoImp = 1
                                        Else
                                            If action.ToUpper = "PAQUETEXPRESS" Then
                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_PAQUETEXPRESS';"
                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                line = "x-x"
                                                isPrintP = False
                                                resultadoImp = 1
                                            Else
                                                ' This test works on the upper-case name, so
                                                ' "express" in any letter case matches.
                                                ' "Paquetexpress" alone is caught just above, but a
                                                ' longer name such as "Paquetexpress normal a
                                                ' domicilio" lands here, with range "1-2" and the
                                                ' LABEL_PRINT_CS_DHL setting.
                                                If InStr(1, UCase(action), "DHL") > 0 Or InStr(1, UCase(action), "EXPRESS") > 0 Then
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_DHL';"
                                                    Name = ModelMain._execScalar(pdfImpresora1)
                                                    line = "1-2"
                                                    isPrintP = False
                                                    resultadoImp = 1
                                                Else
                                                    ' Any name containing "HANDU" reads
                                                    ' LABEL_PRINT_CS_HANDU and prints "1-1" with
                                                    ' isPrintP True.
                                                    If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_HANDU';"
                                                        Name = ModelMain._execScalar(pdfImpresora1)

                                                        line = "1-1"
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        line = "x-x"
                                                        isPrintP = False
                                                        resultadoImp = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    ' This is reached only when the merge or download, and then
                                    ' the stored label, all gave "0" or Nothing. After a merge
                                    ' failure above, this is the order's second error row.
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se puede imprimir, base64 corrupto"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)

                                End If

                            Case 100 ' liverpool
                                ' isLiverpool is set to True here. It selects the
                                ' converter-then-rework path below and is also passed to the
                                ' download.
                                Dim isLiverpool As Boolean = True


                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)

                                resultado = ContMultiguia(isMultiguia, id, action)
                                ' The download is tried only when ContMultiguia returned "0" or
                                ' Nothing.
                                If resultado = "0" Or IsNothing(resultado) Then
                                    If is_combo = 1 Then
                                        Dim tamanoTrack As Integer = Len(tracking_number)
                                        ' If the tracking number has 5 characters or fewer, no
                                        ' download is tried. This includes the "0" set for an
                                        ' empty cell, which has length 1. In that case the order
                                        ' is logged as having no label.
                                        If tamanoTrack > 5 Then
                                            resultado = ModelWarehouse._downloadB64_LPLabel_BETAZPL(id, reference_order_number, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("p_quantity") * quantity)), action, isLiverpool)
                                        End If
                                    Else
                                        Dim tamanoTrack As Integer = Len(tracking_number)
                                        If tamanoTrack > 5 Then
                                            resultado = ModelWarehouse._downloadB64_LPLabel_BETAZPL(id, reference_order_number, product_id, seller_sku, quantity, action, isLiverpool)
                                        End If
                                    End If


                                End If

                                If resultado = "0" Or IsNothing(resultado) Then
                                    ' Nothing is turned into "0" before logging. The order gets no
                                    ' print and no status change.
                                    resultado = "0"
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, no tiene guia creada, no se puede enviar sin guia"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else

                                    If isLiverpool = True Then
                                        If is_combo = 1 Then
                                            Dim skuKit As String = ""
                                            For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                                skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("p_quantity") * quantity) & "+"
                                            Next
                                            resultado = ModelWarehouse._base64converter(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                        Else
                                            resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                        End If

                                        ' mdlLiverpool does the rework. ESTAFETA names keep the
                                        ' converter output as it is.
                                        Dim cls_Liverpool As New mdlLiverpool
                                        ' These are whole-string comparisons that ignore letter
                                        ' case, not substring tests. "estafeta" skips the rework.
                                        ' Only a carrier named exactly "DHL" gets the DHL version,
                                        ' and any other name, for example "DHL Express", gets the
                                        ' FedEx version.
                                        If String.Compare(action, "ESTAFETA", StringComparison.CurrentCultureIgnoreCase) <> 0 Then
                                            If String.Compare(action, "DHL", StringComparison.CurrentCultureIgnoreCase) = 0 Then
                                                resultado = cls_Liverpool.ManipulatePdfDHL(resultado, id)
                                            Else
                                                resultado = cls_Liverpool.ManipulatePdfFedex(resultado, id)
                                            End If
                                        End If
                                    Else
                                        ' This path splits resultado on "|". Each piece longer
                                        ' than 10 characters is written as a ZPL file, read back
                                        ' as Base64 and converted with _base64converterZPL. All
                                        ' pieces share one file name, the order id plus ".zpl", so
                                        ' each piece overwrites the file left by the one before.
                                        Dim etiquetas = resultado.Split("|")
                                        Dim contenMultiguia As String = ""
                                        Dim carpeta As String = "C:\MerchantExportCBT\guias"
                                        Dim archivo As String = id & ".zpl"
                                        For Each etiqueta As String In etiquetas
                                            If etiqueta.Length > 10 Then
                                                Dim cls_zpl As New clsPDF
                                                Dim archivoConRuta As String = Path.Combine(carpeta, archivo)
                                                Dim respGenerado As Boolean = cls_zpl.CreateFileZPL(etiqueta, archivoConRuta)

                                                If respGenerado = True Then
                                                    Dim b64 As String = Convert.ToBase64String(File.ReadAllBytes(Path.Combine(carpeta, archivo)))

                                                    etiqueta = b64

                                                    resultado = etiqueta
                                                    If is_combo = 1 Then
                                                        Dim skuKit As String = ""
                                                        For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                                            skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("p_quantity") * quantity) & "+"
                                                        Next
                                                        resultado = ModelWarehouse._base64converterZPL(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                                    Else
                                                        resultado = ModelWarehouse._base64converterZPL(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                                    End If

                                                    ' Converted pieces are joined again with a trailing
                                                    ' "|". For example, two pieces P1 and P2 give
                                                    ' "P1|P2|".
                                                    contenMultiguia = contenMultiguia & resultado & "|"
                                                End If
                                            End If
                                        Next
                                        resultado = contenMultiguia
                                    End If
                                    ' When isLiverpool is False, the joined text moves to
                                    ' estatusPublica and resultado becomes "0", so the raw-printer
                                    ' path below handles it.
                                    If isLiverpool = False Then
                                        estatusPublica = resultado
                                        resultado = "0"
                                    End If
                                    If resultado <> "0" And Not IsNothing(resultado) Then

                                        Dim pdfImpresora1 As New MySqlCommand
                                        Dim Name As String = "LASER"
                                        Dim line As String
                                        Dim isPrintP As Boolean
                                        Dim resultadoImp As Integer

                                        If InStr(1, UCase(action), "FEDEX") > 0 Then


                                            ' FedEx labels for customer 100 always take the
                                            ' thermal path, whatever the setting says.
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LP_FEDEX';"
                                            Name = "ZEBRA"

                                            line = "x-x"
                                            isPrintP = False
                                            resultadoImp = 1
                                        Else

                                            ' Only "Estafeta" with that exact capitalization
                                            ' matches. A name written "ESTAFETA" in capitals
                                            ' misses every later test and prints with the default
                                            ' "x-x".
                                            If InStr(1, action, "Estafeta") > 0 Or InStr(1, action, "Estafeta") > 0 Then

                                                line = "1-1"
                                                isPrintP = False

                                                resultadoImp = 1
                                            Else
                                                ' These names read LABEL_PRINT_LP_DHL and print
                                                ' "x-x" with isPrintP False.
                                                If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") > 0 Then
                                                    line = "x-x"
                                                    pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LP_DHL';"
                                                    Name = ModelMain._execScalar(pdfImpresora1)
                                                    isPrintP = False

                                                    resultadoImp = 1
                                                Else
                                                    ' Names containing "UPS" print "1-1" on laser with
                                                    ' isPrintP True.
                                                    If InStr(1, action, "UPS") > 0 Or InStr(1, action, "UPS") > 0 Then
                                                        line = "1-1"
                                                        isPrintP = True

                                                        resultadoImp = 1
                                                    Else


                                                        line = "x-x"
                                                        isPrintP = False

                                                        resultadoImp = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                        If Name = "ZEBRA" Then
                                            ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                        Else
                                            ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                        End If

                                        If idBoletaEstatus = "6" Then
                                            ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        Else
                                            ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                        End If


                                        Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                        WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                    Else
                                        ' The raw path sends each "|"-separated piece longer than
                                        ' 10 characters to the current user's printer1. It waits
                                        ' 250 ms after each piece on the UI thread, so three
                                        ' pieces hold the form for 750 ms.
                                        If estatusPublica <> "0" And Not IsNothing(estatusPublica) Then

                                            Dim etiquetas = estatusPublica.Split("|")
                                            For Each etiqueta As String In etiquetas
                                                If etiqueta.Length > 10 Then
                                                    RAWPOSPrinter.SendStringToPrinter(ModelUser.ds_userinfo.Tables(0).Rows(0)("printer1"), etiqueta)
                                                    System.Threading.Thread.Sleep(250)
                                                End If
                                            Next

                                            If idBoletaEstatus = "6" Then
                                                ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                            Else
                                                ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                            End If
                                            Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                        Else
                                            Dim line2 As String() = New [String]() {id, "ERROR", "No se puede imprimir guia"}
                                            WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                        End If

                                    End If
                                End If

                            Case 102 'coppel
                                ' Customer 102 follows the same order of steps as customer 100:
                                ' ContMultiguia, then a download only for tracking numbers longer
                                ' than 5 characters, then the converter and a carrier rework.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)

                                resultado = ContMultiguia(isMultiguia, id, action)
                                If resultado = "0" Or IsNothing(resultado) Then
                                    If is_combo = 1 Then
                                        Dim tamanoTrack As Integer = Len(tracking_number)
                                        If tamanoTrack > 5 Then
                                            ' Kits download with the first kit item's "quantity"
                                            ' column multiplied by the order quantity.
                                            resultado = ModelWarehouse._downloadB64_CoppelLabel_BETA(id, reference_order_number, product_id, isComboPackage.Tables(0).Rows(0).Item("seller_sku"), ((isComboPackage.Tables(0).Rows(0).Item("quantity") * quantity)), action)
                                        End If
                                    Else
                                        Dim tamanoTrack As Integer = Len(tracking_number)
                                        If tamanoTrack > 5 Then
                                            resultado = ModelWarehouse._downloadB64_CoppelLabel_BETA(id, reference_order_number, product_id, seller_sku, quantity, action)
                                        End If
                                    End If

                                End If

                                ' With no label from either source, the order is logged and
                                ' skipped, with no print and no status change.
                                If resultado = "0" Or IsNothing(resultado) Then
                                    resultado = "0"
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, no tiene guia creada, no se puede enviar sin guia"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    If is_combo = 1 Then
                                        Dim skuKit As String = ""
                                        For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                            skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("quantity") * quantity) & "+"
                                        Next
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If

                                    ' An mdlLiverpool instance also does this customer's rework.
                                    Dim cls_Coppel As New mdlLiverpool
                                    ' This uses the same whole-string rule as customer 100. Any
                                    ' carrier other than exactly "Estafeta" or "Fedex", in any
                                    ' letter case, goes through ManipulatePdfDHL. For example,
                                    ' "FedEx Express" is reworked as DHL here, but the test below
                                    ' still sends it to the FedEx printer setting.
                                    If String.Compare(action, "ESTAFETA", StringComparison.CurrentCultureIgnoreCase) <> 0 Then
                                        If String.Compare(action, "Fedex", StringComparison.CurrentCultureIgnoreCase) <> 0 Then
                                            resultado = cls_Coppel.ManipulatePdfDHL(resultado, id)
                                        Else
                                            resultado = cls_Coppel.ManipulatePdfFedexCoppel(resultado, id)
                                        End If

                                    End If

                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    Dim line As String
                                    Dim isPrintP As Boolean
                                    Dim resultadoImp As Integer

                                    If InStr(1, UCase(action), "FEDEX") > 0 Then


                                        ' This reads LABEL_PRINT_LP_FEDEX. Changing that setting
                                        ' moves FedEx labels for customer 102 between thermal and
                                        ' laser.
                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_LP_FEDEX';"
                                        Name = ModelMain._execScalar(pdfImpresora1)


                                        line = "x-x"
                                        isPrintP = False

                                        resultadoImp = 1
                                    Else

                                        ' Only "Estafeta" with that exact capitalization matches,
                                        ' and it prints "1-1" on laser.
                                        If InStr(1, action, "Estafeta") > 0 Or InStr(1, action, "Estafeta") > 0 Then

                                            line = "1-1"
                                            isPrintP = False

                                            resultadoImp = 1
                                        Else
                                            ' These names read LABEL_PRINT_CP_DHL and print "x-x".
                                            If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") > 0 Then
                                                line = "x-x"
                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CP_DHL';"
                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                isPrintP = False


                                                resultadoImp = 1
                                            Else
                                                ' Names containing "UPS" print "1-1" with isPrintP
                                                ' True and read no setting.
                                                If InStr(1, action, "UPS") > 0 Or InStr(1, action, "UPS") > 0 Then
                                                    line = "1-1"
                                                    isPrintP = True

                                                    resultadoImp = 1
                                                Else

                                                    ' Unmatched names print "x-x" on laser.
                                                    line = "x-x"
                                                    isPrintP = False

                                                    resultadoImp = 1
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If

                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If

                            ' Every label for this customer goes to laser with "x-x" and isPrintP
                            ' False. There is no carrier test.
                            Case 99
                                ' Customer 99 prints only a ContMultiguia label, with no download
                                ' and no stored-label fallback.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                resultado = ContMultiguia(isMultiguia, id, action)

                                If resultado = "0" Or IsNothing(resultado) Then
                                    resultado = "0"
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, no tiene guia creada, no se puede enviar sin guia"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    If is_combo = 1 Then
                                        Dim skuKit As String = ""
                                        For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                            skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("p_quantity") * quantity) & "+"
                                        Next
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If
                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    Dim line As String = "x-x"
                                    Dim isPrintP As Boolean = False
                                    Dim resultadoImp As Integer = 1
                                    Dim cls_Elektra As New clsPDF
                                    ' AgregaImagen runs on the converter output, after the
                                    ' converter and before the print call. It receives the order's
                                    ' own seller_sku, even for kits.
                                    resultado = cls_Elektra.AgregaImagen(resultado, id, product_id, seller_sku, quantity, action, customer_id)

                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If

                            Case 104 'bodega aurrera
                                ' Customer 104 prints only a ContMultiguia label. The label is
                                ' converted and sent to laser with "x-x", with no carrier test and
                                ' no rework.
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                resultado = ContMultiguia(isMultiguia, id, action)

                                If resultado = "0" Or IsNothing(resultado) Then
                                    resultado = "0"
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, no tiene guia creada, no se puede enviar sin guia"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    If is_combo = 1 Then
                                        Dim skuKit As String = ""
                                        For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                            ' The kit list here reads the "quantity" column. For
                                            ' example, 2 × A with order quantity 5 gives "A:10+".
                                            skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("quantity") * quantity) & "+"
                                        Next
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If

                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    Dim line As String = "x-x"
                                    Dim isPrintP As Boolean = False
                                    Dim resultadoImp As Integer = 1
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)

                                End If

                            ' Any customer id not listed above lands here and uses the OT_
                            ' settings.
                            Case Else
                                Dim isMultiguia As Integer = ModelWarehouse._isMultiguia(id, 1)
                                ' Any customer id not matched above takes its label only from
                                ' ContMultiguia.
                                resultado = ContMultiguia(isMultiguia, id, action)

                                If resultado = "0" Or IsNothing(resultado) Then
                                    resultado = "0"
                                    Dim line2 As String() = New [String]() {id, "ERROR", "No se pudo imprimir, no tiene guia creada, no se puede enviar sin guia"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                Else
                                    If is_combo = 1 Then
                                        Dim skuKit As String = ""
                                        For i = 0 To isComboPackage.Tables(0).Rows.Count - 1
                                            skuKit += isComboPackage.Tables(0).Rows(i).Item("seller_sku") & ":" & (isComboPackage.Tables(0).Rows(i).Item("p_quantity") * quantity) & "+"
                                        Next
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, skuKit, quantity, action, customer_id, reference_order_number)
                                    Else
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, customer_id, reference_order_number)
                                    End If

                                    Dim pdfImpresora1 As New MySqlCommand
                                    Dim Name As String = "LASER"
                                    Dim line As String
                                    Dim isPrintP As Boolean
                                    Dim resultadoImp As Integer

                                    ' FedEx names for other customers read LABEL_PRINT_OT_FEDEX. A
                                    ' new mdlMercadoLibre reworks them with ManipulatePdf, and
                                    ' they print "x-x" with isPrintP True.
                                    If InStr(1, UCase(action), "FEDEX") > 0 Then
                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_OT_FEDEX';"
                                        Name = ModelMain._execScalar(pdfImpresora1)
                                        Dim clsmerchant As New mdlMercadoLibre
                                        resultado = clsmerchant.ManipulatePdf(resultado, id)


                                        line = "x-x"
                                        isPrintP = True
                                        resultadoImp = 1
                                    Else

                                        ' Estafeta names, in any letter case, read
                                        ' LABEL_PRINT_OT_ESTAFETA and print "1-1".
                                        If InStr(1, UCase(action), "ESTAFETA") > 0 Then
                                            pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_OT_ESTAFETA';"
                                            Name = ModelMain._execScalar(pdfImpresora1)
                                            line = "1-1"
                                            isPrintP = False


                                            resultadoImp = 1
                                        Else
                                            If action.ToUpper = "PAQUETEXPRESS" Then
                                                ' This reads LABEL_PRINT_CS_PAQUETEXPRESS, the same
                                                ' key used for customers 80 and 103, so one setting
                                                ' routes both.
                                                pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_CS_PAQUETEXPRESS';"
                                                Name = ModelMain._execScalar(pdfImpresora1)
                                                Dim cls As New mdlElektra
                                                line = "x-x"
                                                isPrintP = False

                                                resultadoImp = 1
                                            Else
                                                ' These case-sensitive substrings print "1-2" on
                                                ' laser with no setting read.
                                                If InStr(1, action, "DHL") > 0 Or InStr(1, action, "Express") > 0 Or InStr(1, action, "Estándar") > 0 Then
                                                    line = "1-2"
                                                    isPrintP = False
                                                    resultadoImp = 1
                                                Else
                                                    ' Any name containing "HANDU" reads
                                                    ' LABEL_PRINT_OT_HANDU and prints "1-1" with
                                                    ' isPrintP True.
                                                    If InStr(1, UCase(action), "HANDU") > 0 Or InStr(1, UCase(action), "HANDU-NAL") > 0 Then
                                                        pdfImpresora1.CommandText = "SELECT `value` from m_configuration where `name` = 'LABEL_PRINT_OT_HANDU';"
                                                        Name = ModelMain._execScalar(pdfImpresora1)
                                                        line = "1-1"
                                                        isPrintP = True
                                                        resultadoImp = 1
                                                    Else
                                                        ' Unmatched names print "x-x" on laser.
                                                        line = "x-x"
                                                        isPrintP = False

                                                        resultadoImp = 1
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    If Name = "ZEBRA" Then
                                        ModelWarehouse._printLabel_Zebra(id, resultadoImp, line)
                                    Else
                                        ModelWarehouse._printLabel_Laser(id, resultadoImp, line, isPrintP)
                                    End If

                                    If idBoletaEstatus = "6" Then
                                        ModelSales._updSaleOrderStatus(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    Else
                                        ModelSales._addSaleTracking(id, id_det, 7) 'actualiza a en ruta si esta al dia
                                    End If
                                    Dim line2 As String() = New [String]() {id, "OK", "Guia impresa correctamente"}
                                    WarehouseDeliveryOrderListLog.DataGridView1.Rows.Add(line2)
                                End If
                        End Select
                    End If
                Next

                ' ShowInTaskbar is a shared RadMessageBox setting and stays on for later message
                ' boxes.
                RadMessageBox.ShowInTaskbar = True
                ' The closing message appears once, after the last row, however many OK or ERROR
                ' rows were logged.
                RadMessageBox.Show("El proceso termino correctamente.", "Aviso", MessageBoxButtons.OK, RadMessageIcon.Info)
                ' The log form appears only after that message is dismissed.
                Call FenroVan.WarehouseDeliveryOrderListLog.Show()
                ' The order list is searched again as the last step, after every status write of
                ' the run.
                Call _SearchWarehouseDeliveryOrderList()
            Case "DescargarGuia"
                Dim shippingNumber As String
                Dim reference_order_number As String
                Dim seller_sku As String
                Dim shipping_recipient As String

                ' Customers 27, 86, 87 and the default branch write
                ' C:\MerchantExportCBT\guias\<id>.pdf here. Customers 23, 81, 80 and 103 only call
                ' their download methods.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If CBool(DataGridView1.Rows(i).Cells("chk").Value) = True Then
                        ' Here each cell goes through CInt or CStr, so a DBNull id, SKU, detail
                        ' id, product id or quantity throws and ends the run.
                        id = CInt(DataGridView1.Rows(i).Cells("sale_order_id").Value) 'pedido id
                        seller_sku = CStr(DataGridView1.Rows(i).Cells("seller_sku").Value)
                        id_det = CInt(DataGridView1.Rows(i).Cells("sale_order_detail_id").Value)
                        product_id = CInt(DataGridView1.Rows(i).Cells("product_id").Value) 'producto id
                        quantity = CInt(DataGridView1.Rows(i).Cells("quantity").Value) 'cantidad

                        ' Here the cell's Value is tested, so a DBNull shipping id becomes "0"
                        ' with no exception involved.
                        If IsDBNull(DataGridView1.Rows(i).Cells("shipping_id_number").Value) Then
                            shippingNumber = 0
                        Else
                            shippingNumber = DataGridView1.Rows(i).Cells("shipping_id_number").Value
                        End If

                        reference_order_number = DataGridView1.Rows(i).Cells("reference_order_number").Value


                        If IsDBNull(DataGridView1.Rows(i).Cells("shipping_recipient").Value) Then
                            ' "SinNombre" stands in for a missing recipient and is passed to the
                            ' download calls below.
                            shipping_recipient = "SinNombre"
                        Else
                            shipping_recipient = DataGridView1.Rows(i).Cells("shipping_recipient").Value
                        End If

                        If IsDBNull(DataGridView1.Rows(i).Cells("carrier_name").Value) Then
                            ' A missing carrier becomes "" and is passed as the carrier name to
                            ' the merge, converter and download calls.
                            action = ""
                        Else
                            action = DataGridView1.Rows(i).Cells("carrier_name").Value ' paqueteria
                        End If

                        ' The branch is chosen from the raw customer_id cell value. No typed
                        ' variable holds it in this mode.
                        Select Case DataGridView1.Rows(i).Cells("customer_id").Value
                            Case 27, 87, 86
                                Dim isMultiguia = ModelWarehouse._isMultiguia(id, 1)
                                Dim resultado As String
                                ' Here only counts above 1 are merged, and a count of 1 takes the
                                ' single-label path. In the print flow for customers 27, 86 and
                                ' 87, a count of 1 is already merged.
                                If isMultiguia > 1 Then
                                    resultado = ModelWarehouse._mergeTrackingLabelBase4(id, isMultiguia, 1, action)

                                    If resultado = "0" Then 'si la respuesta es 0 no se unió la multiguia
                                        MsgBox("No se pudo unir la multiguia, revise que todas las guias esten correctas, el proceso termina aqui", vbInformation, "Error")
                                        ' Exit Sub stops the run. Later orders are not saved and
                                        ' the folder is not opened.
                                        Exit Sub
                                    Else
                                        ' FromBase64String throws FormatException on text that is
                                        ' not Base64, and nothing here catches it. A bad label
                                        ' therefore stops the run.
                                        Dim bytes As Byte() = Convert.FromBase64String(resultado)
                                        Dim carpeta As String = "C:\MerchantExportCBT\guias"
                                        ' The file is named by order id. For example, order 512 is
                                        ' saved as 512.pdf in that folder.
                                        Dim archivo As String = id & ".pdf"
                                        If Not System.IO.Directory.Exists(carpeta) Then
                                            System.IO.Directory.CreateDirectory(carpeta)
                                        End If
                                        ' FileMode.Create overwrites an existing file, so saving
                                        ' an order again replaces its earlier PDF.
                                        Dim stream As New FileStream(carpeta & "\" & archivo, FileMode.Create)
                                        stream.Write(bytes, 0, bytes.Length)
                                        ' Close flushes and releases the file before the next
                                        ' order is processed.
                                        stream.Close()
                                    End If
                                Else 'si no tiene multiguia procede de la siguiente manera
                                    'traer guia de MERCADOLIBRE
                                    If ModelWarehouse._download_MLLabel(id, id_det, DataGridView1.Rows(i).Cells("shipping_id_number").Value, shipping_recipient, DataGridView1.Rows(i).Cells("customer_id").Value) = True Then

                                    Else
                                        ' When that call returns False, the stored label is read
                                        ' and passed through _base64converter with the row's
                                        ' customer id. No PDF file is written here in that case.
                                        resultado = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
                                        resultado = ModelWarehouse._base64converter(resultado, id, product_id, seller_sku, quantity, action, DataGridView1.Rows(i).Cells("customer_id").Value, reference_order_number)
                                    End If

                                End If
                            Case 23 'LINIO
                                ' _download_LNLabel gets the detail id, recipient, shippingNumber
                                ' and reference number. Neither result leads to a further step in
                                ' this method.
                                If ModelWarehouse._download_LNLabel(id, id_det, shipping_recipient, shippingNumber, reference_order_number) = True Then

                                End If
                            Case 81 'walmart
                                ' This call passes the raw seller_sku cell and the order quantity.
                                Dim resultado As String = ModelWarehouse._downloadB64_WMLabel_BETA(id, reference_order_number, product_id, DataGridView1.Rows(i).Cells("seller_sku").Value, quantity)
                            Case 80, 103 'claro
                                Dim resultado As String = ModelWarehouse._downloadB64_CSLabel(id, reference_order_number, product_id, seller_sku, quantity, action, DataGridView1.Rows(i).Cells("customer_id").Value)
                            Case Else
                                Dim resulta = ModelWarehouse._isMultiguia(id, 1)
                                Dim resultados As String
                                ' Counts above 1 are merged. A count of 0 or 1 reads the single
                                ' stored label.
                                If resulta > 1 Then
                                    resultados = ModelWarehouse._mergeTrackingLabelBase4(id, resulta, 1, action)

                                    If resultados = "0" Then 'si la respuesta es 0 no se unió la multiguia
                                        MsgBox("No se pudo unir la multiguia, revise que todas las guias esten correctas, el proceso termina aqui", vbInformation, "Error")
                                        ' Exit Sub also skips the closing message and the opening
                                        ' of the folder.
                                        Exit Sub
                                    End If
                                Else 'si no tiene multiguia procede de la siguiente manera

                                    resultados = ModelWarehouse._getTrackingNumberBase64(id, 1, False)
                                End If
                                ' A missing label only shows a message, and the run continues with
                                ' the next order.
                                If resultados = "0" Or IsNothing(resultados) Then
                                    ' The message waits until dismissed, and the five-second pause
                                    ' still follows for this row.
                                    MsgBox("El pedido: " & id & " no tiene guia  o ya fue archivada, favor de crear una antes de asignarlo." & vbNewLine & "El proceso continuará con el resto de los pedidos seleccionados", vbInformation, "Aviso")
                                Else
                                    Dim bytes As Byte() = Convert.FromBase64String(resultados)
                                    Dim carpeta As String = "C:\MerchantExportCBT\guias"
                                    Dim archivo As String = id & ".pdf"
                                    If Not System.IO.Directory.Exists(carpeta) Then
                                        System.IO.Directory.CreateDirectory(carpeta)
                                    End If
                                    Dim stream As New FileStream(carpeta & "\" & archivo, FileMode.Create)
                                    stream.Write(bytes, 0, bytes.Length)
                                    stream.Close()

                                End If
                        End Select
                        ' There is a five-second pause after each checked order, on the UI thread.
                        ' For example, 20 orders add 100 seconds during which the form does not
                        ' respond.
                        Thread.Sleep(5000)
                    End If
                Next
                ' This message and the folder opening run once, after the last checked row.
                MsgBox("El proceso termino con exito", vbInformation, "Aviso")
                ' The folder must exist by now, because Process.Start throws on a missing path.
                Process.Start("C:\MerchantExportCBT\guias")

            ' "-------" is the separator entry in the action list, so it only shows a message.
            Case "-------"
                MsgBox("Seleccione una accion valida", vbInformation, "Aviso")
            Case "EstatusPaqueteria"
                Dim trackingNumber As String
                Dim reference_order_number As String
                Dim customer_id As Integer

                ' estatusPaqueteria starts as "NA" once per click. Every write path assigns it, or
                ' writes a literal, before updating the order.
                Dim estatusPaqueteria As String = "NA"
                ' One command is reused for every row. Parameters.Clear before each AddWithValue
                ' keeps @estatus from being added twice.
                Dim sql As New MySqlCommand
                For i = 0 To DataGridView1.Rows.Count - 1
                    If CBool(DataGridView1.Rows(i).Cells("chk").Value) = True Then
                        id = CInt(DataGridView1.Rows(i).Cells("sale_order_id").Value) 'pedido id
                        reference_order_number = DataGridView1.Rows(i).Cells("reference_order_number").Value
                        customer_id = CInt(DataGridView1.Rows(i).Cells("customer_id").Value)

                        If IsDBNull(DataGridView1.Rows(i).Cells("tracking_number").Value) Then
                            ' An empty tracking number is sent to the carrier status call as "0".
                            trackingNumber = "0"
                        Else
                            trackingNumber = DataGridView1.Rows(i).Cells("tracking_number").Value
                        End If

                        If IsDBNull(DataGridView1.Rows(i).Cells("carrier_name").Value) Then
                            ' A missing carrier becomes "0". It matches neither test below and is
                            ' sent to SrEnvios as the carrier name.
                            action = "0"
                        Else
                            action = DataGridView1.Rows(i).Cells("carrier_name").Value ' paqueteria
                        End If

                        ' InStr follows the Option Compare setting, which is Binary unless
                        ' changed. That is why each spelling is listed. A name spelled "fedex" in
                        ' lower case goes to the SrEnvios path instead.
                        If InStr(1, action, "Fedex") > 0 Or InStr(1, action, "FedEx") > 0 Or InStr(1, action, "FEDEX") > 0 Then

                            ' The FedEx status call receives only the tracking number.
                            Dim resp = ModelFedex._getFedexShippingStatus(trackingNumber)
                            ' JObject.Parse throws on a reply that is not a JSON object, which
                            ' ends the rest of the batch. Only error "0" writes a status, and any
                            ' other value leaves the stored status as it was.
                            Dim obj As JObject = JObject.Parse(resp)
                            ' A reply with no error field gives Nothing here, which does not equal
                            ' "0", so no status is written for it.
                            If CStr(obj.SelectToken("error")) = "0" Then
                                ' The reply's "msg" text becomes the stored carrier status.
                                estatusPaqueteria = CStr(obj.SelectToken("msg"))
                                sql.Parameters.Clear()
                                ' id is an Integer, so only digits are concatenated into the SQL.
                                ' The status text goes in as a parameter.
                                sql.CommandText = "UPDATE sale_order_header SET carrier_shipping_status = @estatus WHERE sale_order_id = " & id
                                sql.Parameters.AddWithValue("@estatus", estatusPaqueteria)
                                ModelMain._InsertUpdateData(sql)
                            End If

                        ElseIf InStr(1, action, "Estafeta") <> 0 Then
                            ' The Estafeta call receives the order id and the tracking number.
                            Dim resp = ModelEstafeta._getEstafetaTracking(id, trackingNumber)
                            If resp = "0" Then
                                ' A "0" from the Estafeta call stores "NA" as the status.
                                sql.CommandText = "UPDATE sale_order_header SET carrier_shipping_status = 'NA' WHERE sale_order_id = " & id
                                ModelMain._InsertUpdateData(sql)
                            Else
                                Dim Estructuraxml As XmlDocument = New XmlDocument()
                                ' With XmlResolver set to Nothing, LoadXml does not fetch external
                                ' DTDs or entities that the reply refers to.
                                Estructuraxml.XmlResolver = Nothing
                                ' LoadXml sits outside the Try. A reply that is not well-formed
                                ' XML throws and ends the rest of the batch.
                                Estructuraxml.LoadXml(resp)
                                Try
                                    ' Item(0) is Nothing when the reply has no statusSPA element.
                                    ' The resulting NullReferenceException lands in the Catch, and
                                    ' "Sin informacion" is stored.
                                    estatusPaqueteria = Estructuraxml.GetElementsByTagName("statusSPA").Item(0).InnerXml
                                Catch ex As Exception
                                    estatusPaqueteria = "Sin informacion"

                                End Try

                                sql.Parameters.Clear()
                                sql.CommandText = "UPDATE sale_order_header SET carrier_shipping_status = @estatus WHERE sale_order_id = " & id
                                sql.Parameters.AddWithValue("@estatus", estatusPaqueteria)
                                ModelMain._InsertUpdateData(sql)
                            End If

                        Else
                            ' Every carrier name that fails both tests above, including "0" for a
                            ' missing carrier, goes to SrEnvios with the name itself.
                            Dim resp As String = ModelSrEnvios._getSrEnviosShippingEstatus(action, trackingNumber) 'action:= nombre de la paqueteria
                            Dim obj As JObject = JObject.Parse(resp)
                            ' Anything other than error "1" counts as success, including a missing
                            ' error field. In that case data[0].status can be Nothing.
                            If CStr(obj.SelectToken("error")) <> "1" Then
                                ' The stored status comes from the status field of the first
                                ' element of the reply's data array.
                                estatusPaqueteria = CStr(obj.SelectToken("data[0].status"))
                                sql.Parameters.Clear()
                                sql.CommandText = "UPDATE sale_order_header SET carrier_shipping_status = @estatus WHERE sale_order_id = " & id
                                sql.Parameters.AddWithValue("@estatus", estatusPaqueteria)
                                ModelMain._InsertUpdateData(sql)
                            End If
                        End If

                    End If
                Next
                ' The list is searched again only after every checked row has been queried and
                ' written.
                MsgBox("El proceso termino con exito", vbInformation, "Aviso")
                Call _SearchWarehouseDeliveryOrderList()
            Case "Entregado"
                ' Each checked row is updated on its own. An order with several checked detail
                ' lines gets one call per line.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If CBool(DataGridView1.Rows(i).Cells("chk").Value) = True Then
                        id = CInt(DataGridView1.Rows(i).Cells("sale_order_id").Value) 'pedido id
                        id_det = CInt(DataGridView1.Rows(i).Cells("sale_order_detail_id").Value)
                        ' Status 12 is set for every checked line, whatever its current status,
                        ' with no prompt beyond the one at the top.
                        ModelSales._updSaleOrderStatus(id, id_det, 12) 'entregado

                    End If
                Next
                ' The list is refreshed after all updates, so the grid shows the new statuses.
                MsgBox("El proceso termino con exito", vbInformation, "Aviso")
                Call _SearchWarehouseDeliveryOrderList()
            Case "Embarcado"
                ' As with the delivered action, every checked detail line gets its own status
                ' call.
                For i = 0 To DataGridView1.Rows.Count - 1
                    If CBool(DataGridView1.Rows(i).Cells("chk").Value) = True Then
                        id = CInt(DataGridView1.Rows(i).Cells("sale_order_id").Value) 'pedido id
                        id_det = CInt(DataGridView1.Rows(i).Cells("sale_order_detail_id").Value)
                        ' Status 11 is set the same way, for every checked line, whatever its
                        ' current status.
                        ModelSales._updSaleOrderStatus(id, id_det, 11)

                    End If
                Next
                ' The closing message and the refresh follow the last update.
                MsgBox("El proceso termino con exito", vbInformation, "Aviso")
                Call _SearchWarehouseDeliveryOrderList()
        End Select

    End Sub

End Class
