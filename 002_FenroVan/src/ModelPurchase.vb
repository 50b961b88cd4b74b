' Data-access routines for purchase orders, built as parameterized MySqlConnector commands against
' purchase_order_header, purchase_order_detail, their track tables and sale_order_detail. Each
' command is handed to shared executors (_InsertUpdateData, _execScalar or their _MX counterparts)
' that run it. A caller normally creates a header first and keeps the id it returns, then adds
' rows under that id. Each row insert or update also passes the row's unit costs on to
' _updProductCost. Wherever a user id is stored, it is taken from the text of the main form's
' UserID_lbl, and each status change writes both the new value and a history row.
Imports MySqlConnector

Module ModelPurchase

    ''' <summary>
    ''' Overwrites every editable header column of one existing order, matched by purchase_order_id.
    ''' Status, user and date_add are left as they were, so an edit keeps the original creator and
    ''' creation time.
    ''' </summary>
    Public Sub _updPurchaseOrderHeader(company_id, total_tax_inc, total_tax_exc, supplier_id, reference, comments, number_dao, pedimento,
                                     purchase_type_id, purchase_order_id, payment_form, appointment_date, appointment_contact)
        Dim cmdSave As New MySqlConnector.MySqlCommand
        ' The totals are stored exactly as passed, so the caller must have summed the rows itself;
        ' nothing here recalculates them from purchase_order_detail.
        cmdSave.CommandText = "UPDATE purchase_order_header SET company_id = @company_id ,total_tax_inc = @total_tax_inc ,total_tax_exc = @total_tax_exc ,supplier_id = @supplier_id, reference = @reference, purchase_type_id = @purchase_type_id, comments = @comments, number_dao = @number_dao, pedimento = @pedimento, payment_form = @payment_form, appointment_date = @appointment_date, appointment_contact = @appointment_contact WHERE purchase_order_id = @purchase_order_id"
        cmdSave.Parameters.AddWithValue("@company_id", company_id)
        cmdSave.Parameters.AddWithValue("@total_tax_inc", total_tax_inc)
        cmdSave.Parameters.AddWithValue("@total_tax_exc", total_tax_exc)
        cmdSave.Parameters.AddWithValue("@supplier_id", supplier_id)
        cmdSave.Parameters.AddWithValue("@reference", reference)
        cmdSave.Parameters.AddWithValue("@purchase_type_id", purchase_type_id)
        cmdSave.Parameters.AddWithValue("@comments", comments)
        cmdSave.Parameters.AddWithValue("@number_dao", number_dao)
        cmdSave.Parameters.AddWithValue("@pedimento", pedimento)
        cmdSave.Parameters.AddWithValue("@payment_form", payment_form)
        cmdSave.Parameters.AddWithValue("@appointment_date", appointment_date)
        cmdSave.Parameters.AddWithValue("@appointment_contact", appointment_contact)
        cmdSave.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmdSave)
    End Sub
    ''' <summary>
    ''' Creates a new order header and returns its database id, which later calls to
    ''' _addPurchaseOrderRow need as purchase_order_id.
    ''' </summary>
    Public Function _addPurchaseOderHeader(company_id, total_tax_inc, total_tax_exc, supplier_id, reference, comments, number_dao, pedimento,
                                           purchase_type_id, payment_form, date_appointment, contact_appointment)
        Dim cmdPurchaseOrderHeader As New MySqlConnector.MySqlCommand
        Dim purchase_order_id As Integer
        ' Status is fixed to 1 and date_add to the server's NOW(), so every new order starts in
        ' the same status. The trailing SELECT LAST_INSERT_ID() must run in the same batch,
        ' because that function only sees inserts made on the same connection.
        cmdPurchaseOrderHeader.CommandText = "INSERT INTO `purchase_order_header` (`company_id`, `purchase_order_status_id`, `user_id`, `total_tax_inc`, `total_tax_exc`, `date_add`, supplier_id, reference, comments, number_dao, pedimento, payment_form, appointment_date, purchase_type_id, appointment_contact)" &
                "VALUES (@company_id, " & "1, " & "@user_id, @total_tax_inc, @total_tax_exc, " & "NOW(), " & "@supplier_id, " &
                "@reference," & "@comments," & "@number_dao," & "@pedimento," & "@payment_form," & "@appointment_date," & "@purchase_type_id," & "@appointment_contact" & ");" & "SELECT LAST_INSERT_ID()"
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@company_id", company_id)
        ' The creating user is whatever text the main form's label holds at call time.
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@total_tax_inc", total_tax_inc)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@total_tax_exc", total_tax_exc)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@supplier_id", supplier_id)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@reference", reference)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@comments", comments)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@number_dao", number_dao)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@pedimento", pedimento)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@payment_form", payment_form)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@appointment_date", date_appointment)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@purchase_type_id", purchase_type_id)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@appointment_contact", contact_appointment)
        ' _execScalar returns the result of the final SELECT, which is the new auto-increment id.
        ' Assigning it to an Integer converts it, and the function, which has no declared type,
        ' hands that Integer back.
        purchase_order_id = _execScalar(cmdPurchaseOrderHeader)
        Return purchase_order_id
    End Function
    ''' <summary>
    ''' Rewrites one existing detail row, matched by order, product and detail id together, so a
    ''' wrong detail id updates nothing. Both quantity and expected_quantity are set to the new
    ''' value; they are replaced, not added to.
    ''' </summary>
    Public Sub _updPurchaseOrderRow(quantity, unit_cost_tax_inc, unit_cost_tax_exc, purchase_type, purchase_order_id, product_id, purchase_order_detail_id, discount, line_order_reference)
        Dim cmd As New MySqlConnector.MySqlCommand
        ' The line_order_reference argument is stored in the linio_order_number column.
        cmd.CommandText = "UPDATE purchase_order_detail SET quantity = @quantity,expected_quantity = @quantity,unit_cost_tax_inc = @unit_cost_tax_inc,unit_cost_tax_exc = @unit_cost_tax_exc,purchase_type = @purchase_type,discount = @discount,linio_order_number = @line_order_reference WHERE purchase_order_id = @purchase_order_id AND product_id = @product_id AND purchase_order_detail_id = @purchase_order_detail_id"
        cmd.Parameters.AddWithValue("@quantity", quantity)
        cmd.Parameters.AddWithValue("@unit_cost_tax_inc", unit_cost_tax_inc)
        cmd.Parameters.AddWithValue("@unit_cost_tax_exc", unit_cost_tax_exc)
        cmd.Parameters.AddWithValue("@purchase_type", purchase_type)
        cmd.Parameters.AddWithValue("@discount", discount)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        cmd.Parameters.AddWithValue("@product_id", product_id)
        cmd.Parameters.AddWithValue("@line_order_reference", line_order_reference)
        cmd.Parameters.AddWithValue("@purchase_order_detail_id", purchase_order_detail_id)
        ' The row is saved before the product cost is updated, so a failure in _updProductCost
        ' still leaves the row changed.
        Call _InsertUpdateData(cmd)

        ' AndAlso checks IsNumeric first, so a non-numeric discount never reaches the numeric
        ' comparison and falls through to the no-discount branch.
        If IsNumeric(discount) AndAlso discount > 0 Then
            Dim current_unit_cost_tax_inc = unit_cost_tax_inc
            Dim current_unit_cost_tax_exc = unit_cost_tax_exc
            ' Here the discount is applied as a percentage taken off the cost. For example, a cost
            ' of 110 with a discount of 10 gives 110 × 0.9 = 99. The undiscounted 110 is still
            ' passed on as the current cost.
            Dim unit_cost_tax_inc_discount = unit_cost_tax_inc * (1 - (discount / 100))
            Dim unit_cost_tax_exc_discount = unit_cost_tax_exc * (1 - (discount / 100))
            Call _updProductCost(product_id, unit_cost_tax_inc_discount, unit_cost_tax_exc_discount, current_unit_cost_tax_inc, current_unit_cost_tax_exc, discount)
        Else
            ' With no discount, the same cost goes in as both the discounted and the current
            ' value, and the discount is passed as 0.
            Call _updProductCost(product_id, unit_cost_tax_inc, unit_cost_tax_exc, unit_cost_tax_inc, unit_cost_tax_exc, 0)
        End If

    End Sub
    ''' <summary>
    ''' Adds a product to an order, or merges it into the row that already holds that product. The
    ''' purchase_order_detail_id argument is bound nowhere in either statement.
    ''' </summary>
    Public Sub _addPurchaseOrderRow(quantity, unit_cost_tax_inc, unit_cost_tax_exc, purchase_type, purchase_order_id, product_id, purchase_order_detail_id, order_reference, combination, discount, purchase_order_status_id)
        Dim cmdPurchaseOrderRow As New MySqlConnector.MySqlCommand
        ' The existence check looks only at product and order, so a product has at most one merged
        ' row per order through this path.
        If _itemINPurchaseRow(product_id, purchase_order_id) Then
            ' When merging, quantity accumulates but expected_quantity is reset to just this
            ' call's quantity. The new reference and combination are prepended with a '|'
            ' separator, so a row added as "A" and then merged with "B" holds "B|A". Costs, type
            ' and discount take the latest values.
            cmdPurchaseOrderRow.CommandText = "UPDATE purchase_order_detail SET quantity = (quantity + @quantity) " & ", unit_cost_tax_inc=@unit_cost_tax_inc" & ", unit_cost_tax_exc=@unit_cost_tax_exc" & ", linio_order_number = CONCAT(@order_reference,'|',linio_order_number)" & ", combination = CONCAT(@combination,'|',combination) " & ", expected_quantity = @quantity" & ", purchase_type = @purchase_type" & ", discount = @discount" & " WHERE product_id = @product_id AND purchase_order_id = @purchase_order_id"
        Else
            ' A new row gets date_add from NOW(). expected_quantity starts equal to quantity, and
            ' the status comes from the caller, not from a fixed value.
            cmdPurchaseOrderRow.CommandText = "INSERT INTO `purchase_order_detail` (`purchase_order_id`, `product_id`, `quantity`, `unit_cost_tax_inc`, `unit_cost_tax_exc`, `date_add`,linio_order_number,combination, expected_quantity,purchase_type,discount,purchase_order_status_id)" &
            "VALUES (@purchase_order_id, @product_id, @quantity, @unit_cost_tax_inc, @unit_cost_tax_exc, " & "NOW(), " & "@order_reference," & "@combination," & "@quantity," & "@purchase_type, @discount, @purchase_order_status_id);"
        End If
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@product_id", product_id)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@quantity", quantity)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@unit_cost_tax_inc", unit_cost_tax_inc)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@unit_cost_tax_exc", unit_cost_tax_exc)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@order_reference", order_reference)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@combination", combination)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_type", purchase_type)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@discount", discount)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_order_status_id", purchase_order_status_id)

        ' The row is written first and the cost propagation runs afterwards, just as in
        ' _updPurchaseOrderRow.
        Call _InsertUpdateData(cmdPurchaseOrderRow)

        '_updProductCost
        If IsNumeric(discount) AndAlso discount > 0 Then

            Dim current_unit_cost_tax_inc = unit_cost_tax_inc
            Dim current_unit_cost_tax_exc = unit_cost_tax_exc
            ' Unlike _updPurchaseOrderRow, this path divides by one plus the discount fraction.
            ' For example, a cost of 110 with a discount of 10 gives 110 / 1.1 = 100. The original
            ' 110 is kept in current_unit_cost_tax_inc before the parameter variables are
            ' overwritten.
            unit_cost_tax_inc = unit_cost_tax_inc / ((discount / 100) + 1)
            unit_cost_tax_exc = unit_cost_tax_exc / ((discount / 100) + 1)

            Call _updProductCost(product_id, unit_cost_tax_inc, unit_cost_tax_exc, current_unit_cost_tax_inc, current_unit_cost_tax_exc, discount)
        Else
            ' The row itself stores the cost as passed; only the values handed to _updProductCost
            ' change with the discount.
            Call _updProductCost(product_id, unit_cost_tax_inc, unit_cost_tax_exc, unit_cost_tax_inc, unit_cost_tax_exc, 0)
        End If

    End Sub
    ''' <summary>
    ''' Same header insert as _addPurchaseOderHeader, but without the number_dao and pedimento
    ''' columns. It runs through _execScalar_MX, so the new id comes from whatever connection that
    ''' executor uses.
    ''' </summary>
    Public Function _addPurchaseOderHeaderMX(company_id, total_tax_inc, total_tax_exc, supplier_id, reference, comments, purchase_type_id, payment_form, date_appointment, contact_appointment)
        Dim cmdPurchaseOrderHeader As New MySqlConnector.MySqlCommand
        Dim purchase_order_id As Integer
        ' The LAST_INSERT_ID select is again batched with the insert, so the id returned belongs
        ' to this insert.
        cmdPurchaseOrderHeader.CommandText = "INSERT INTO `purchase_order_header` (`company_id`, `purchase_order_status_id`, `user_id`, `total_tax_inc`, `total_tax_exc`, `date_add`, supplier_id, reference, comments, payment_form, appointment_date, purchase_type_id, appointment_contact)" &
                "VALUES (@company_id, " & "1, " & "@user_id, @total_tax_inc, @total_tax_exc, " & "NOW(), " & "@supplier_id, " &
                "@reference," & "@comments," & "@payment_form," & "@appointment_date," & "@purchase_type_id," & "@appointment_contact" & ");" & "SELECT LAST_INSERT_ID()"
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@company_id", company_id)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@total_tax_inc", total_tax_inc)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@total_tax_exc", total_tax_exc)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@supplier_id", supplier_id)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@reference", reference)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@comments", comments)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@payment_form", payment_form)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@appointment_date", date_appointment)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@purchase_type_id", purchase_type_id)
        cmdPurchaseOrderHeader.Parameters.AddWithValue("@appointment_contact", contact_appointment)
        purchase_order_id = _execScalar_MX(cmdPurchaseOrderHeader)
        Return purchase_order_id
    End Function
    ''' <summary>
    ''' Same add-or-merge logic and cost propagation as _addPurchaseOrderRow. Only the final write
    ''' goes through _InsertUpdateData_MX.
    ''' </summary>
    Public Sub _addPurchaseOrderRowMX(quantity, unit_cost_tax_inc, unit_cost_tax_exc, purchase_type, purchase_order_id, product_id, purchase_order_detail_id, order_reference, combination, discount, purchase_order_status_id)
        Dim cmdPurchaseOrderRow As New MySqlConnector.MySqlCommand
        ' The existence check still calls _itemINPurchaseRow, which queries through _execScalar,
        ' while the write below uses the _MX executor.
        If _itemINPurchaseRow(product_id, purchase_order_id) Then
            cmdPurchaseOrderRow.CommandText = "UPDATE purchase_order_detail SET quantity = (quantity + @quantity) " & ", unit_cost_tax_inc=@unit_cost_tax_inc" & ", unit_cost_tax_exc=@unit_cost_tax_exc" & ", linio_order_number = CONCAT(@order_reference,'|',linio_order_number)" & ", combination = CONCAT(@combination,'|',combination) " & ", expected_quantity = @quantity" & ", purchase_type = @purchase_type" & ", discount = @discount" & " WHERE product_id = @product_id AND purchase_order_id = @purchase_order_id"
        Else
            cmdPurchaseOrderRow.CommandText = "INSERT INTO `purchase_order_detail` (`purchase_order_id`, `product_id`, `quantity`, `unit_cost_tax_inc`, `unit_cost_tax_exc`, `date_add`,linio_order_number,combination, expected_quantity,purchase_type,discount,purchase_order_status_id)" &
            "VALUES (@purchase_order_id, @product_id, @quantity, @unit_cost_tax_inc, @unit_cost_tax_exc, " & "NOW(), " & "@order_reference," & "@combination," & "@quantity," & "@purchase_type, @discount, @purchase_order_status_id);"
        End If
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@product_id", product_id)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@quantity", quantity)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@unit_cost_tax_inc", unit_cost_tax_inc)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@unit_cost_tax_exc", unit_cost_tax_exc)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@order_reference", order_reference)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@combination", combination)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_type", purchase_type)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@discount", discount)
        cmdPurchaseOrderRow.Parameters.AddWithValue("@purchase_order_status_id", purchase_order_status_id)

        ' Only this statement goes through the _MX executor; the _updProductCost call below is the
        ' same one the other row methods use.
        Call _InsertUpdateData_MX(cmdPurchaseOrderRow)

        '_updProductCost
        If IsNumeric(discount) AndAlso discount > 0 Then

            Dim current_unit_cost_tax_inc = unit_cost_tax_inc
            Dim current_unit_cost_tax_exc = unit_cost_tax_exc
            ' Same divide-by-(1 + discount/100) adjustment as the non-MX version. For example, a
            ' cost of 50 with a discount of 25 gives 50 / 1.25 = 40.
            unit_cost_tax_inc = unit_cost_tax_inc / ((discount / 100) + 1)
            unit_cost_tax_exc = unit_cost_tax_exc / ((discount / 100) + 1)

            Call _updProductCost(product_id, unit_cost_tax_inc, unit_cost_tax_exc, current_unit_cost_tax_inc, current_unit_cost_tax_exc, discount)
        Else
            Call _updProductCost(product_id, unit_cost_tax_inc, unit_cost_tax_exc, unit_cost_tax_inc, unit_cost_tax_exc, 0)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the order already has at least one detail row for the product, and decides
    ''' between merge and insert when a row is added.
    ''' </summary>
    Public Function _itemINPurchaseRow(product_id As String, purchase_order_id As String) As Boolean
        Dim cmd As New MySqlCommand()
        cmd.CommandText = "SELECT count(purchase_order_detail_id) as cont FROM purchase_order_detail WHERE product_id = @product_id AND purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@product_id", product_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        ' The count comes back into a String. The comparison below then converts it to a number,
        ' so "0" gives False and any positive count gives True.
        Dim cont As String = _execScalar(cmd)
        If cont <= 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Changes the order's status and records the change in purchase_order_track with the acting
    ''' user and the server time.
    ''' </summary>
    Public Sub _updPurchaseOrderHeaderStatus(purchase_order_id, status_id)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_header SET purchase_order_status_id = @status_id WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@status_id", status_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
        ' The same command object is reused, so @status_id and @purchase_order_id carry over from
        ' the update. Only @user_id has to be added, and the track row always matches the status
        ' just written.
        cmd.CommandText = "INSERT INTO `purchase_order_track` (`purchase_order_id`, `purchase_order_status_id`, `user_id`, `date_created`) VALUES " &
                          "(@purchase_order_id, @status_id, @user_id, " & "NOW());"
        cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        ' If the header update throws, the track insert never runs; if it succeeds but the insert
        ' fails, the header is changed without a history row.
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Substatus counterpart of _updPurchaseOrderHeaderStatus. It writes
    ''' purchase_order_substatus_id and logs to purchase_order_subtrack, and leaves the main status
    ''' alone.
    ''' </summary>
    Public Sub _updPurchaseOrderHeaderStatusSendWS(purchase_order_id, status_id)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_header SET purchase_order_substatus_id = @status_id WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@status_id", status_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
        ' Parameters carry over from the update above, just as in the main status method.
        cmd.CommandText = "INSERT INTO `purchase_order_subtrack` (`purchase_order_id`, `purchase_order_substatus_id`, `user_id`, `date_created`) VALUES " &
                          "(@purchase_order_id, @status_id, @user_id, " & "NOW());"
        cmd.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Records who cancelled the order, how and why. It does not change purchase_order_status_id,
    ''' so the status has to be set through a separate status call.
    ''' </summary>
    Public Sub _cancelPurchaseOrderHeaderStatus(purchase_order_id, cancel_type, canceled_by, cancel_reason)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_header SET cancel_type = @cancel_type," &
                            "canceled_by = @canceled_by," &
                            "cancel_reason = @cancel_reason" & " WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@cancel_type", cancel_type)
        cmd.Parameters.AddWithValue("@canceled_by", canceled_by)
        cmd.Parameters.AddWithValue("@cancel_reason", cancel_reason)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Sets the substatus on every detail row of the order at once, not on a single row.
    ''' </summary>
    Public Sub _updPurchaseOrderRowStatusSendWS(purchase_order_id, status_id)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_detail SET purchase_order_substatus_id = @status_id WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@status_id", status_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Sets the main status on all detail rows of the order at once.
    ''' _updReceptionPurchaseOrderRowStatus is the per-row variant.
    ''' </summary>
    Public Sub _updPurchaseOrderRowStatus(purchase_order_id, status_id)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_detail SET purchase_order_status_id = @status_id WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@status_id", status_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Marks one detail row as received. It stores the received quantity and invoice data and
    ''' stamps reception_date with the server's NOW(). Matching on both order and detail id keeps it
    ''' from touching rows of other orders.
    ''' </summary>
    Public Sub _updReceptionPurchaseOrderRowStatus(purchase_order_id, purchase_order_detail_id, status_id, quantity_rec, invoice_nbr, invoice_amount)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_detail SET purchase_order_status_id = @status_id," &
                                 "quantity_rec = @quantity_rec," &
                                 "reception_date = NOW()," &
                                 "invoice_nbr = @invoice_nbr," &
                                 "invoice_amount = @invoice_amount WHERE purchase_order_id = @purchase_order_id AND purchase_order_detail_id = @purchase_order_detail_id"
        cmd.Parameters.AddWithValue("@status_id", status_id)
        cmd.Parameters.AddWithValue("@quantity_rec", quantity_rec)
        cmd.Parameters.AddWithValue("@invoice_nbr", invoice_nbr)
        cmd.Parameters.AddWithValue("@invoice_amount", invoice_amount)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        cmd.Parameters.AddWithValue("@purchase_order_detail_id", purchase_order_detail_id)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Links a sale line to a purchase order by writing the order id into its flag column, or
    ''' undoes that link.
    ''' </summary>
    Public Sub _updSaleRowtoPurchase(purchase_order_id, sale_order_detail_id, is_cancel)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        ' When cancelling, every sale line flagged with this order is cleared, whatever
        ' sale_order_detail_id was passed. That is why only the order id is bound before the
        ' branch.
        If is_cancel Then
            cmd.CommandText = "UPDATE sale_order_detail SET flag = NULL WHERE flag = @purchase_order_id"
        Else
            ' When linking, exactly one sale line, chosen by its id, gets the order id as its
            ' flag.
            cmd.CommandText = "UPDATE sale_order_detail SET flag = @purchase_order_id WHERE sale_order_detail_id = @sale_order_detail_id"
            cmd.Parameters.AddWithValue("@sale_order_detail_id", sale_order_detail_id)
        End If
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Assigns the operator for one order, leaving every other header column unchanged.
    ''' </summary>
    Public Sub _updPurchaseOrderOperator(purchase_order_id, operator_id)
        Dim cmd As New MySqlConnector.MySqlCommand
        cmd.CommandText = "UPDATE purchase_order_header SET operator_id = @operator_id WHERE purchase_order_id = @purchase_order_id"
        cmd.Parameters.AddWithValue("@operator_id", operator_id)
        cmd.Parameters.AddWithValue("@purchase_order_id", purchase_order_id)
        Call _InsertUpdateData(cmd)
    End Sub
    ''' <summary>
    ''' Sends one fixed message over SMTP. Errors are shown to the user instead of being thrown.
    ''' </summary>
    Public Sub _sendEmail()
        Dim smtp As Net.Mail.SmtpClient = Nothing
        Dim mail As Net.Mail.MailMessage = Nothing
        Try
            ''''''''smtp mail server credentials
            smtp = New Net.Mail.SmtpClient
            ' Fixed network credentials authenticate the client. The host comes from the app
            ' settings below, so only the host can change without rebuilding.
            smtp.Credentials = New System.Net.NetworkCredential("purchasing@mail.example", "<smtp-password>")
            smtp.Port = 465
            ' If the configuration key is missing, the host is Nothing and Send throws, which is
            ' caught below and shown in a message box.
            smtp.Host = System.Configuration.ConfigurationManager.AppSettings("ZohoSmtpHost")
            mail = New Net.Mail.MailMessage()

            ''''''''setting mail info
            mail.From = New Net.Mail.MailAddress("purchasing@mail.example")

            ''''''''receiver's mail address info
            mail.To.Add("tester@mail.example")
            mail.Subject = "Test Mail"
            mail.Body = "This is for testing SMTP mail from ZOHO"


            ''''''finally send the mail
            smtp.Send(mail)
            ' This confirmation box only shows when Send returns without an exception.
            MsgBox("mail send")

        Catch ex As Exception
            ' Any failure, from configuration to delivery, is only displayed; callers cannot tell
            ' whether the mail went out.
            MsgBox(ex.ToString)
        Finally
            ' The Finally block disposes both objects whether sending succeeded or failed. The
            ' Nothing checks cover a failure before either one was created.
            If mail IsNot Nothing Then mail.Dispose()
            If smtp IsNot Nothing Then smtp.Dispose()
        End Try
    End Sub

End Module
