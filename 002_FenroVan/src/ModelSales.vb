Imports MySqlConnector

''' <summary>
''' Stores sale orders in MySQL: the header, its lines, status changes with a tracking row for each,
''' and the location fields of the header. Each method builds one parameterised MySqlCommand and
''' hands it to _InsertUpdateData, except _addSaleOrderHeader, which needs _execScalar to get the
''' new id back. That id is the sale_order_id the line, status and location methods take, and where
''' a user is stored it is read from MDIParent1.UserID_lbl.
''' </summary>
Module ModelSales

    ''' <summary>
    ''' Inserts the sale order header and returns its new id. The user is the one logged in and the
    ''' date is the server's. The cost total of the lines (total_price_tax_exc) goes to
    ''' total_cost_tax_inc. customer_branch_id, sale_devoluciones, quote_id, sale_currency_id,
    ''' reference_order (the same text as reference_order_number), country and sale_shipping_cost
    ''' ("NA" from the sale screen) have no column in sale_order_header and are not stored.
    ''' </summary>
    Public Function _addSaleOrderHeader(customer_id As Integer, sale_order_type_id As Integer, customer_branch_id As Integer, sale_order_status_id As Integer, carrier_id As Integer, shipping_id_number As String,
                                        total_price_tax_inc As Decimal, sale_devoluciones As Decimal, total_price_tax_exc As Decimal, shipment_provider As String, shipping_recipient As String,
                                        shipping_address1 As String, shipping_address2 As String, shipping_city As String, shipping_phone As String, shipping_status As String, comments As String,
                                        reference_order_number As String, quote_id As Integer, sale_currency_id As Integer, reference_order As String, country As String, sale_shipping_cost As String,
                                        shipping_zipcode As String) As Integer
        Dim cmdSaleOrderHeader As New MySqlCommand
        ' The INSERT and SELECT LAST_INSERT_ID() go out as one batch in one command, so the id
        ' comes from the connection that did the insert; MySQL keeps LAST_INSERT_ID per
        ' connection, so a separate query on another connection would not see this insert's id.
        cmdSaleOrderHeader.CommandText = "INSERT INTO sale_order_header (customer_id, user_id, sale_order_type_id, sale_order_status_id, carrier_id, date_add, shipping_id_number, total_price_tax_inc, total_cost_tax_inc, " &
                "shipment_provider, shipping_recipient, shipping_address1, shipping_address2, shipping_city, shipping_phone, shipping_status, comments, reference_order_number, shipping_zipcode) " &
                "VALUES (@customer_id, @user_id, @sale_order_type_id, @sale_order_status_id, @carrier_id, NOW(), @shipping_id_number, @total_price_tax_inc, @total_cost_tax_inc, " &
                "@shipment_provider, @shipping_recipient, @shipping_address1, @shipping_address2, @shipping_city, @shipping_phone, @shipping_status, @comments, @reference_order_number, @shipping_zipcode);" &
                "SELECT LAST_INSERT_ID()"
        ' Arguments reach the helper by position: total_price_tax_exc sits in the helper's
        ' total_cost_tax_inc slot, which is how it lands in that column, and the unused inputs are
        ' simply not passed on. Reordering these arguments would silently store values in the
        ' wrong columns, since several neighbours share a type.
        _addSaleOrderHeaderParameters(cmdSaleOrderHeader, customer_id, sale_order_type_id, sale_order_status_id, carrier_id, shipping_id_number, total_price_tax_inc, total_price_tax_exc, shipment_provider,
                                      shipping_recipient, shipping_address1, shipping_address2, shipping_city, shipping_phone, shipping_status, comments, reference_order_number, shipping_zipcode)
        ' Added here rather than in the helper because only the insert stores the creating user;
        ' the update never touches user_id.
        cmdSaleOrderHeader.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        ' The scalar is the value of LAST_INSERT_ID(); CInt turns it into an Integer and would
        ' throw OverflowException for an id above Integer.MaxValue.
        Return CInt(_execScalar(cmdSaleOrderHeader))
    End Function

    ''' <summary>
    ''' Rewrites the header of an existing order with the same values _addSaleOrderHeader stores;
    ''' the user and date of creation stay.
    ''' </summary>
    Public Sub _updSaleOrderHeader(customer_id As Integer, sale_order_type_id As Integer, customer_branch_id As Integer, sale_order_status_id As Integer, carrier_id As Integer, shipping_id_number As String,
                                   total_price_tax_inc As Decimal, sale_devoluciones As Decimal, total_price_tax_exc As Decimal, shipment_provider As String, shipping_recipient As String,
                                   shipping_address1 As String, shipping_address2 As String, shipping_city As String, shipping_phone As String, shipping_status As String, comments As String,
                                   reference_order_number As String, quote_id As Integer, sale_currency_id As Integer, reference_order As String, country As String, sale_order_id As String,
                                   sale_shipping_cost As String, shipping_zipcode As String)
        Dim cmdSaleOrderHeader As New MySqlCommand
        ' Every listed column is overwritten with the arguments, so a caller that wants to keep a
        ' field must pass its current value, and an empty string passed for an address clears it.
        ' An id that matches no row changes nothing.
        cmdSaleOrderHeader.CommandText = "UPDATE sale_order_header SET customer_id = @customer_id, sale_order_type_id = @sale_order_type_id, sale_order_status_id = @sale_order_status_id, carrier_id = @carrier_id, " &
                "shipping_id_number = @shipping_id_number, total_price_tax_inc = @total_price_tax_inc, total_cost_tax_inc = @total_cost_tax_inc, shipment_provider = @shipment_provider, " &
                "shipping_recipient = @shipping_recipient, shipping_address1 = @shipping_address1, shipping_address2 = @shipping_address2, shipping_city = @shipping_city, shipping_phone = @shipping_phone, " &
                "shipping_status = @shipping_status, comments = @comments, reference_order_number = @reference_order_number, shipping_zipcode = @shipping_zipcode WHERE sale_order_id = @sale_order_id"
        ' Same positional call as in _addSaleOrderHeader, so total_price_tax_exc again goes to
        ' total_cost_tax_inc.
        _addSaleOrderHeaderParameters(cmdSaleOrderHeader, customer_id, sale_order_type_id, sale_order_status_id, carrier_id, shipping_id_number, total_price_tax_inc, total_price_tax_exc, shipment_provider,
                                      shipping_recipient, shipping_address1, shipping_address2, shipping_city, shipping_phone, shipping_status, comments, reference_order_number, shipping_zipcode)
        ' Bound as text from a String; it feeds only the WHERE clause.
        cmdSaleOrderHeader.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        _InsertUpdateData(cmdSaleOrderHeader)
    End Sub

    Private Sub _addSaleOrderHeaderParameters(cmd As MySqlCommand, customer_id As Integer, sale_order_type_id As Integer, sale_order_status_id As Integer, carrier_id As Integer, shipping_id_number As String,
                                              total_price_tax_inc As Decimal, total_cost_tax_inc As Decimal, shipment_provider As String, shipping_recipient As String, shipping_address1 As String,
                                              shipping_address2 As String, shipping_city As String, shipping_phone As String, shipping_status As String, comments As String,
                                              reference_order_number As String, shipping_zipcode As String)
        cmd.Parameters.AddWithValue("@customer_id", customer_id)
        cmd.Parameters.AddWithValue("@sale_order_type_id", sale_order_type_id)
        cmd.Parameters.AddWithValue("@sale_order_status_id", sale_order_status_id)
        cmd.Parameters.AddWithValue("@carrier_id", carrier_id)
        cmd.Parameters.AddWithValue("@shipping_id_number", shipping_id_number)
        cmd.Parameters.AddWithValue("@total_price_tax_inc", total_price_tax_inc)
        ' This slot receives whatever the caller passed as total_price_tax_exc.
        cmd.Parameters.AddWithValue("@total_cost_tax_inc", total_cost_tax_inc)
        cmd.Parameters.AddWithValue("@shipment_provider", shipment_provider)
        cmd.Parameters.AddWithValue("@shipping_recipient", shipping_recipient)
        cmd.Parameters.AddWithValue("@shipping_address1", shipping_address1)
        cmd.Parameters.AddWithValue("@shipping_address2", shipping_address2)
        cmd.Parameters.AddWithValue("@shipping_city", shipping_city)
        cmd.Parameters.AddWithValue("@shipping_phone", shipping_phone)
        cmd.Parameters.AddWithValue("@shipping_status", shipping_status)
        cmd.Parameters.AddWithValue("@comments", comments)
        cmd.Parameters.AddWithValue("@reference_order_number", reference_order_number)
        cmd.Parameters.AddWithValue("@shipping_zipcode", shipping_zipcode)
    End Sub

    ''' <summary>
    ''' Inserts one line of a sale order. The sale screen sends the price as unit_price_tax_incl and
    ''' the cost as unit_price_tax_excl; reduction_amount, reduction_percent and
    ''' total_price_tax_excl ("0", "0", "---") have no column in sale_order_detail.
    ''' </summary>
    Public Sub _addSaleOrderDetail(sale_order_id As Integer, product_id As String, quantity As String, reduction_amount As String, unit_price_tax_incl As String, reduction_percent As String,
                                   unit_price_tax_excl As String, sale_order_status_id As Integer, total_price_tax_excl As String)
        Dim cmdSaleOrderDetail As New MySqlCommand
        ' Six of the nine inputs are bound, and date_add comes from the server clock. Quantity and
        ' both prices arrive as strings and are sent as text, so any conversion to the column
        ' types happens in the database, not here.
        cmdSaleOrderDetail.CommandText = "INSERT INTO sale_order_detail (sale_order_id, product_id, quantity, unit_price_tax_inc, unit_price_tax_exc, sale_order_status_id, date_add) " &
                "VALUES (@sale_order_id, @product_id, @quantity, @unit_price_tax_inc, @unit_price_tax_exc, @sale_order_status_id, NOW())"
        cmdSaleOrderDetail.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        cmdSaleOrderDetail.Parameters.AddWithValue("@product_id", product_id)
        cmdSaleOrderDetail.Parameters.AddWithValue("@quantity", quantity)
        ' The trailing l is dropped: incl feeds unit_price_tax_inc and excl feeds
        ' unit_price_tax_exc, so with the sale screen's values the _exc column holds the line's
        ' cost.
        cmdSaleOrderDetail.Parameters.AddWithValue("@unit_price_tax_inc", unit_price_tax_incl)
        cmdSaleOrderDetail.Parameters.AddWithValue("@unit_price_tax_exc", unit_price_tax_excl)
        ' Each line keeps its own status, which _updSaleOrderStatus later changes one line at a
        ' time.
        cmdSaleOrderDetail.Parameters.AddWithValue("@sale_order_status_id", sale_order_status_id)
        _InsertUpdateData(cmdSaleOrderDetail)
    End Sub

    ''' <summary>
    ''' Changes only quantity and the two unit prices; reduction_amount, reduction_percent and
    ''' total_price_tax_excl are accepted but not bound, the line's status is kept and no tracking
    ''' row is written.
    ''' </summary>
    Public Sub _updSaleOrderDetail(sale_order_detail_id As String, quantity As String, reduction_amount As String, unit_price_tax_incl As String, reduction_percent As String,
                                   unit_price_tax_excl As String, total_price_tax_excl As String)
        Dim cmdSaleOrderDetail As New MySqlCommand
        cmdSaleOrderDetail.CommandText = "UPDATE sale_order_detail SET quantity = @quantity, unit_price_tax_inc = @unit_price_tax_inc, unit_price_tax_exc = @unit_price_tax_exc " &
                "WHERE sale_order_detail_id = @sale_order_detail_id"
        cmdSaleOrderDetail.Parameters.AddWithValue("@quantity", quantity)
        cmdSaleOrderDetail.Parameters.AddWithValue("@unit_price_tax_inc", unit_price_tax_incl)
        cmdSaleOrderDetail.Parameters.AddWithValue("@unit_price_tax_exc", unit_price_tax_excl)
        ' The line is found by its own id, so no order id is needed.
        cmdSaleOrderDetail.Parameters.AddWithValue("@sale_order_detail_id", sale_order_detail_id)
        _InsertUpdateData(cmdSaleOrderDetail)
    End Sub

    ''' <summary>
    ''' Sets the status of the line and of its order, and records the change in sale_order_tracking
    ''' (the delivery screens read the assign, print and ship dates from there; a status that is
    ''' not changed gets only the tracking row, through _addSaleTracking).
    ''' </summary>
    Public Sub _updSaleOrderStatus(sale_order_id As String, sale_order_detail_id As String, sale_order_status_id As Integer)
        Dim cmdSaleOrderStatus As New MySqlCommand
        cmdSaleOrderStatus.CommandText = "UPDATE sale_order_detail SET sale_order_status_id = @sale_order_status_id WHERE sale_order_detail_id = @sale_order_detail_id;" &
                "UPDATE sale_order_header SET sale_order_status_id = @sale_order_status_id WHERE sale_order_id = @sale_order_id"
        cmdSaleOrderStatus.Parameters.AddWithValue("@sale_order_status_id", sale_order_status_id)
        cmdSaleOrderStatus.Parameters.AddWithValue("@sale_order_detail_id", sale_order_detail_id)
        cmdSaleOrderStatus.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        _InsertUpdateData(cmdSaleOrderStatus)
        ' The String ids are converted implicitly to _addSaleTracking's Integer parameters;
        ' non-numeric text throws InvalidCastException here, after the two status updates above
        ' have already run.
        _addSaleTracking(sale_order_id, sale_order_detail_id, sale_order_status_id)
    End Sub

    ''' <summary>
    ''' Only ever inserts, so sale_order_tracking grows into a history with one row per call; the
    ''' time comes from the server and the user from the status label.
    ''' </summary>
    Public Sub _addSaleTracking(sale_order_id As Integer, sale_order_detail_id As Integer, sale_order_status_id As Integer)
        Dim cmdSaleTracking As New MySqlCommand
        cmdSaleTracking.CommandText = "INSERT INTO sale_order_tracking (sale_order_id, sale_order_detail_id, sale_order_status_id, user_id, date_created) " &
                "VALUES (@sale_order_id, @sale_order_detail_id, @sale_order_status_id, @user_id, NOW())"
        cmdSaleTracking.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        cmdSaleTracking.Parameters.AddWithValue("@sale_order_detail_id", sale_order_detail_id)
        cmdSaleTracking.Parameters.AddWithValue("@sale_order_status_id", sale_order_status_id)
        cmdSaleTracking.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _InsertUpdateData(cmdSaleTracking)
    End Sub

    ''' <summary>
    ''' Stores the location the order is served from; sale_order_header.warehouse_id holds a
    ''' location id (the views join it to location.location_id).
    ''' </summary>
    Public Sub _updSaleOrderDropshipping(sale_order_id As String, location_id As Integer)
        Dim cmdSaleOrderLocation As New MySqlCommand
        ' Overwrites whatever location the order had, so calling it again moves the order to the
        ' new location.
        cmdSaleOrderLocation.CommandText = "UPDATE sale_order_header SET warehouse_id = @location_id WHERE sale_order_id = @sale_order_id"
        cmdSaleOrderLocation.Parameters.AddWithValue("@location_id", location_id)
        cmdSaleOrderLocation.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        _InsertUpdateData(cmdSaleOrderLocation)
    End Sub

    ''' <summary>
    ''' Stores the list of locations the kit components were taken from (e.g. "12,15,").
    ''' </summary>
    Public Sub _updateSaleOrderLocation_Kit(sale_order_id As String, location_ids As String)
        Dim cmdSaleOrderLocation As New MySqlCommand
        ' The text is stored as given, trailing comma included; split on commas, "12,15," yields
        ' 12, 15 and a final empty entry.
        cmdSaleOrderLocation.CommandText = "UPDATE sale_order_header SET location_id_kit = @location_id_kit WHERE sale_order_id = @sale_order_id"
        cmdSaleOrderLocation.Parameters.AddWithValue("@location_id_kit", location_ids)
        cmdSaleOrderLocation.Parameters.AddWithValue("@sale_order_id", sale_order_id)
        _InsertUpdateData(cmdSaleOrderLocation)
    End Sub
End Module
