' Records product returns in MySQL and keeps their status history. _addReturn inserts a return row
' and logs it through _addReturnTrack. It then builds a return_header, a return_detail and a
' return_tracking row for the sale order inside one clsConexionTransaccion. _updReturn rewrites an
' existing return row, reapplies its status through _updReturnStatus and logs another history row.
' _CountTrackingNumber tells callers whether a tracking number is already stored; user ids
' everywhere are read from MDIParent1.UserID_lbl.Text, so that label must hold the id before these
' run.
Imports MySqlConnector
Imports MerchantBLLWPF.Modelos

Module ModelReturns

    ''' <summary>
    ''' Returns the id of the new return row, not the return_header id. The header, detail and
    ''' tracking rows below are keyed by the header id instead, so the two ids come from different
    ''' tables and can differ.
    ''' </summary>
    Function _addReturn(ByVal product_id As Integer, ByVal seller_sku As String, ByVal reference_order_number As String,
                             ByVal channel_id As Integer, ByVal tracking_number As String, ByVal carrier_id As Integer,
                             ByVal current_status As String, ByVal reason_id As Integer,
                             ByVal merchandise_state_id As Integer, ByVal quantity As Integer,
                             ByVal comments As String, sale_order_id As String)

        ' Insertar un nuevo registro en la tabla return
        Dim InsertCustomer As New MySqlCommand
        ' SELECT LAST_INSERT_ID() is appended to the same command so the scalar result is the
        ' auto-increment id generated by this insert on the same connection; date_created is taken
        ' from the server clock.
        InsertCustomer.CommandText = "INSERT INTO `return` " & _
          "(`product_id`, `seller_sku`, `reference_order_number`, `channel_id`, `tracking_number`, `carrier_id`, `current_status`, `reason_id`, `merchandise_state_id`, `date_created`, `user_id`, `quantity`, `comments`) " & _
          "VALUES (@product_id, " & _
          "@seller_sku, " & _
          "@reference_order_number, " & _
          "@channel_id, " & _
          "@tracking_number, " & _
          "@carrier_id, " & _
          "@current_status, " & _
          "@reason_id, " & _
          "@merchandise_state_id, " & _
          "NOW(), " & _
          "@user_id, " & _
          "@quantity, " & _
          "@comments);SELECT LAST_INSERT_ID()"
        InsertCustomer.Parameters.AddWithValue("@product_id", product_id)
        InsertCustomer.Parameters.AddWithValue("@seller_sku", seller_sku)
        InsertCustomer.Parameters.AddWithValue("@reference_order_number", reference_order_number)
        InsertCustomer.Parameters.AddWithValue("@channel_id", channel_id)
        InsertCustomer.Parameters.AddWithValue("@tracking_number", tracking_number)
        InsertCustomer.Parameters.AddWithValue("@carrier_id", carrier_id)
        InsertCustomer.Parameters.AddWithValue("@current_status", current_status)
        InsertCustomer.Parameters.AddWithValue("@reason_id", reason_id)
        InsertCustomer.Parameters.AddWithValue("@merchandise_state_id", merchandise_state_id)
        ' The user id is the label text on the main form and is reused for the history, header and
        ' tracking rows, so every row written by one call carries the same user.
        InsertCustomer.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        InsertCustomer.Parameters.AddWithValue("@quantity", quantity)
        InsertCustomer.Parameters.AddWithValue("@comments", comments)

        'INSERT 
        Dim id_return As Integer = _execScalar(InsertCustomer)
        ' Insertar un nuevo registro en la tabla return_track
        _addReturnTrack(id_return, current_status, MDIParent1.UserID_lbl.Text, "")

        ' The return row and its return_track entry were already written through separate helpers
        ' outside trans1, so anything the transaction does later does not touch them.
        Dim trans1 As New clsConexionTransaccion
        Try
            trans1.Inicia()

            ' The header stores current_status as status_id and reason_id as return_reason_id;
            ' both dates come from the server.
            trans1.EjecutaConsulta("INSERT INTO return_header (sale_order_id, date_created, date_return, status_id, user_id, return_reason_id) VALUES (@sale_order_id, Now(), NOW(), @status_id, @user_id, @return_reason_id)",
                                   New MySqlParameter() {
                                       New MySqlParameter("@sale_order_id", sale_order_id),
                                       New MySqlParameter("@status_id", current_status),
                                       New MySqlParameter("@user_id", MDIParent1.UserID_lbl.Text),
                                       New MySqlParameter("@return_reason_id", reason_id)}, CommandType.Text)

            ' This must run right after the header insert and on the transaction's own connection,
            ' otherwise LAST_INSERT_ID would report the id of some other insert.
            Dim returnheaderID = trans1.TraeDataTable("SELECT LAST_INSERT_ID()", New MySqlParameter() {}, CommandType.Text).Rows(0).Item(0)

            ' Labels are ordered newest first, so Rows(0) used for trackingNumber_forward is the
            ' latest forward tracking number for the order.
            Dim dt_trackings = trans1.TraeDataTable("SELECT E.tracking_number, E.carrier_name, U.user_name, E.user_id FROM shipping_label_info E JOIN user U on E.user_id = U.user_id WHERE E.sale_order_id = @sale_order_id ORDER BY date_created DESC",
                                                    New MySqlParameter() {New MySqlParameter("@sale_order_id", sale_order_id)}, CommandType.Text)
            ' When the order has no shipping label, the tracking from sale_order_header is used,
            ' with shipment_provider aliased to carrier_name so both tables give the same column
            ' names.
            If dt_trackings.Rows.Count = 0 Then
                dt_trackings = trans1.TraeDataTable("SELECT H.tracking_number, H.shipment_provider AS carrier_name, H.user_id, U.user_name FROM sale_order_header H JOIN user U on H.user_id = U.user_id WHERE H.sale_order_id = @sale_order_id ORDER BY H.date_add DESC",
                                                    New MySqlParameter() {New MySqlParameter("@sale_order_id", sale_order_id)}, CommandType.Text)
            End If

            ' Only carrier_name of the first matching carrier is used, and it is saved in the
            ' detail as carrierName_return. If this lookup or both tracking lookups return no
            ' rows, Rows(0) throws and control goes to the Catch.
            Dim dt_forward_carrier = trans1.TraeDataTable("SELECT * FROM carrier WHERE carrier_id=@carrier_id",
                                                          New MySqlParameter() {New MySqlParameter("@carrier_id", carrier_id)}, CommandType.Text)

            'Insert Detail
            trans1.EjecutaConsulta("INSERT INTO return_detail (id_return, product_id, quantity, trackingNumber_forward, carrierName_return, trackingNumber_return, comments, date_created, date_processing, location_id, carrier_id, cancelled_comments) VALUES (@id_return, @product_id, @quantity, @trackingNumber_forward, @carrierName_return, @trackingNumber_return, @comments, NOW(), NULL, NULL, NULL, NULL)",
                                   New MySqlParameter() {
                                       New MySqlParameter("@id_return", returnheaderID),
                                       New MySqlParameter("@product_id", product_id),
                                       New MySqlParameter("@quantity", quantity),
                                       New MySqlParameter("@trackingNumber_forward", dt_trackings.Rows(0)("tracking_number").ToString()),
                                       New MySqlParameter("@carrierName_return", dt_forward_carrier.Rows(0)("carrier_name").ToString()),
                                       New MySqlParameter("@trackingNumber_return", tracking_number),
                                       New MySqlParameter("@comments", comments)}, CommandType.Text)

            'INSERT TRACKING
            trans1.EjecutaConsulta("INSERT INTO return_tracking (id_return, status_id, date_created, user_id) VALUES (@id_return, 2, NOW(), @user_id)",
                                   New MySqlParameter() {
                                       New MySqlParameter("@id_return", returnheaderID),
                                       New MySqlParameter("@user_id", MDIParent1.UserID_lbl.Text)}, CommandType.Text)

            ' Termina is reached only after the header, detail and tracking inserts all succeed.
            ' The detail row stores the header id in its id_return column, and the tracking row is
            ' always written with status_id 2.
            trans1.Termina()
        Catch ex As Exception
            ' Cancela is called for any exception and the exception is not rethrown, so the caller
            ' still receives id_return and gets no sign that the header part failed.
            trans1.Cancela()

        End Try

        ' The value is the id produced by the first insert, whatever happened inside the
        ' transaction.
        Return id_return
    End Function

    ''' <summary>
    ''' Overwrites every editable column of one return row, then sets the status again through
    ''' _updReturnStatus and appends a history row. Each call therefore adds one return_track entry
    ''' even when no value changed. Parameters are untyped, so they arrive as Object.
    ''' </summary>
    Sub _updReturn(ByVal id_return, ByVal product_id, ByVal seller_sku, ByVal reference_order_number,
                             ByVal channel_id, ByVal tracking_number, ByVal carrier_id,
                             ByVal current_status, ByVal reason_id,
                             ByVal merchandise_state_id, ByVal quantity,
                             ByVal comments, selected_location_id)

        ' Actualizar un registro a la tabla return
        Dim updateCustomer As New MySqlCommand
        ' The table is schema-qualified as merchantu.return, so this update targets that schema
        ' whatever the connection's default database is.
        updateCustomer.CommandText = "UPDATE merchantu.return SET " & _
              "`reference_order_number` = @reference_order_number, " & _
              "`channel_id` = @channel_id, " & _
              "`tracking_number` = @tracking_number, " & _
              "`carrier_id` = @carrier_id, " & _
              "`current_status` = @current_status, " & _
              "`reason_id` = @reason_id, " & _
              "`merchandise_state_id` = @merchandise_state_id, " & _
              "`product_id` = @product_id, " & _
              "`seller_sku` = @seller_sku, " & _
              "`quantity` = @quantity, " & _
              "`comments` = @comments " & _
              " WHERE id_return = @id_return"
        updateCustomer.Parameters.AddWithValue("@reference_order_number", reference_order_number)
        updateCustomer.Parameters.AddWithValue("@channel_id", channel_id)
        updateCustomer.Parameters.AddWithValue("@tracking_number", tracking_number)
        updateCustomer.Parameters.AddWithValue("@carrier_id", carrier_id)
        updateCustomer.Parameters.AddWithValue("@current_status", current_status)
        updateCustomer.Parameters.AddWithValue("@reason_id", reason_id)
        updateCustomer.Parameters.AddWithValue("@merchandise_state_id", merchandise_state_id)
        updateCustomer.Parameters.AddWithValue("@product_id", product_id)
        updateCustomer.Parameters.AddWithValue("@seller_sku", seller_sku)
        updateCustomer.Parameters.AddWithValue("@quantity", quantity)
        ' A single space is prefixed to the comments before saving, for example "ok" is stored as
        ' " ok".
        updateCustomer.Parameters.AddWithValue("@comments", " " & comments)
        updateCustomer.Parameters.AddWithValue("@id_return", id_return)

        'UPDATE 
        _InsertUpdateData(updateCustomer)

        'update return status
        _updReturnStatus(current_status, id_return)


        'INSERT RETURN TRACK
        _addReturnTrack(id_return, current_status, MDIParent1.UserID_lbl.Text, "")
    End Sub

    ''' <summary>
    ''' Sets current_status on one return row. When the value equals 2 it also sets date_received to
    ''' the server time, so calling it twice with 2 moves date_received to the later call.
    ''' </summary>
    Sub _updReturnStatus(current_status, id_return)

        Dim strSql As String
        Dim Cmd2 As New MySqlCommand
        If current_status = 2 Then

            strSql = "UPDATE merchantu.return " & _
                     "SET`date_received` = NOW(), " & _
                     "`current_status` = @current_status" & _
                     " WHERE id_return = @id_return"

        Else
            strSql = "UPDATE merchantu.return " & _
                   "SET`current_status` = @current_status" & _
                   " WHERE id_return = @id_return"

        End If

        Cmd2.CommandText = strSql
        Cmd2.Parameters.AddWithValue("@current_status", current_status)
        Cmd2.Parameters.AddWithValue("@id_return", id_return)

        'UPDATE 
        _InsertUpdateData(Cmd2)

    End Sub

    ''' <summary>
    ''' Appends one row to return_track, a different table from return_tracking used inside
    ''' _addReturn. query_text is stored as given, and both callers in this module pass an empty
    ''' string.
    ''' </summary>
    Sub _addReturnTrack(id_return, status_id, user_id, query_text)
        Dim InsertCustomer As New MySqlCommand
        InsertCustomer.CommandText = "INSERT INTO `return_track` " & _
            "(`return_id`, `status_id`, `date_created`, `user_id`, `query_text`) " & _
            "VALUES (@return_id, " & _
            "@status_id, " & _
            "NOW(), " & _
            "@user_id, " & _
            "@query_text);"
        InsertCustomer.Parameters.AddWithValue("@return_id", id_return)
        InsertCustomer.Parameters.AddWithValue("@status_id", status_id)
        InsertCustomer.Parameters.AddWithValue("@user_id", user_id)
        InsertCustomer.Parameters.AddWithValue("@query_text", query_text)

        'INSERT 
        _InsertUpdateData(InsertCustomer)
    End Sub

    ''' <summary>
    ''' True when at least one return row already has this tracking number; for example 0 matching
    ''' rows gives False and 3 gives True. The matching rows are fetched and only their count is
    ''' used.
    ''' </summary>
    Function _CountTrackingNumber(ByVal trackingnumber) As Boolean

        Dim Cons As New MySqlCommand
        Cons.CommandText = "SELECT * FROM `return` WHERE `tracking_number` = @tracking_number"
        Cons.Parameters.AddWithValue("@tracking_number", trackingnumber)
        Dim Ds As DataSet = _GetDataSet(Cons, "ds")

        Dim countCustomer As Integer = Ds.Tables(0).Rows.Count()
        If countCustomer > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

End Module
