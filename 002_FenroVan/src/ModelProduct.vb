' Reads and writes product records in a MySQL database: look-ups by seller SKU or id, partial and
' full updates of the product table, inserts that return the new id, kit rows in product_kit, and
' a change log. Each routine builds a fresh MySqlCommand, binds named parameters, and hands it to
' a shared helper (_GetDataSet, _InsertUpdateData or _execScalar), so no command or state is kept
' between calls. _ProductSearchBySellerSku and _ProductExtist read the mu_v_productinfo view,
' while writes go to the tables themselves. Only _PrductSimpleUpdate and _ProductFullUpdate catch
' exceptions; every other routine lets them reach its caller.
Imports MySqlConnector


Module ModelProduct


    ''' <param name="seller_sku">SKU что в селлер аккаунта</param>
    Public Function _ProductSearchBySellerSku(seller_sku) As Integer

        ' Returns the product_id of the first row in mu_v_productinfo whose seller_sku equals the
        ' argument, or 0 when no row matches, so 0 serves as the "not found" result.
        Dim _command As New MySqlCommand

        ' seller_sku is declared without a type (Object), so AddWithValue takes the MySQL type
        ' from whatever runtime value is passed in.
        _command.CommandText = "SELECT * FROM mu_v_productinfo WHERE	seller_sku = @seller_sku"
        _command.Parameters.AddWithValue("@seller_sku", seller_sku)

        Dim _getDS As DataSet = ModelMain._GetDataSet(_command, "ds_productInfo")

        ' Only the first table of the returned DataSet is read; an empty result gives a row count
        ' of 0 and takes the 0 branch below.
        Dim recordCount As Integer = _getDS.Tables(0).Rows.Count

        If recordCount > 0 Then

            ' Item returns Object, which is converted implicitly to the Integer result. With no
            ' ORDER BY, if several rows share the same SKU, which one comes first is left to the
            ' server.
            _ProductSearchBySellerSku = _getDS.Tables(0).Rows(0).Item("product_id")

        Else

            _ProductSearchBySellerSku = 0

        End If

    End Function

    Public Function _PrductSimpleUpdate(product_id As Integer,
                                        cost_tax_inc As Decimal, product_name As String) As String

        ' Updates only cost_tax_inc and product_name of one product and reports the outcome as
        ' text instead of throwing: "UPDATED" on success, or "ERROR: " followed by the exception
        ' message.
        Dim _command As New MySqlCommand

        Try

            _command.CommandText = "UPDATE product SET cost_tax_inc = @cost_tax_inc, product_name = @product_name WHERE product_id = @product_id"
            _command.Parameters.AddWithValue("@cost_tax_inc", cost_tax_inc)
            _command.Parameters.AddWithValue("@product_name", product_name)
            _command.Parameters.AddWithValue("@product_id", product_id)

            ModelMain._InsertUpdateData(_command)

            ' "UPDATED" means only that no exception was raised. An id that matches no row still
            ' yields it, because the number of affected rows is not checked here.
            _PrductSimpleUpdate = "UPDATED"

        Catch ex As Exception

            _PrductSimpleUpdate = "ERROR: " & ex.Message

        End Try

    End Function

    Public Function _ProductFullUpdate(product_name,
                                       product_type_id,
                                       model,
                                       partnumber,
                                       seller_sku,
                                       codebar,
                                       upc,
                                       active,
                                       category_id,
                                       supplier_id,
                                       cost_tax_inc,
                                       cost_tax_exc,
                                       default_price,
                                       v_weight,
                                       weight,
                                       height,
                                       lenght,
                                       width,
                                       user_id,
                                       product_id,
                                       full_cost_tax_inc,
                                       full_cost_tax_exc,
                                       discount,
                                       is_kit,
                                       package_quantity,
                                       avoid_packing_count,
                                       box_weight,
                                       box_height,
                                       box_length,
                                       box_width,
                                       box_quantity) As Boolean
        ' Overwrites every editable column of one product in a single statement. Returns True, or
        ' False if execution throws; the exception message is dropped, so callers learn only
        ' success or failure.
        Dim _command As New MySqlCommand

        ' The parameters below are added in a different order from the placeholders in this SQL.
        ' That does not matter, because they are matched by name, not by position.
        _command.CommandText = "UPDATE `product` SET `supplier_id` = @supplier_id, `category_id` = @category_id, `product_type_id` = @product_type_id, `product_name` = @product_name, `seller_sku`= @seller_sku, `partnumber` = @partnumber, `cost_tax_inc` = @cost_tax_inc, `cost_tax_exc` = @cost_tax_exc, `default_price` = @default_price, `active` = @active, `codebar` = @codebar, `user_id` = @user_id,`weight` = @weight,`v_weight` = @v_weight, `height` = @height, `width` = @width, `length` = @length, `upc` = @upc, `discount` = @discount, `full_cost_tax_inc` = @full_cost_tax_inc, `full_cost_tax_exc` = @full_cost_tax_exc, is_kit = @is_kit, package_quantity = @package_quantity, avoid_packing_count = @avoid_packing_count,  box_weight = @box_weight, box_height = @box_height, box_length = @box_length, box_width = @box_width, box_quantity=@box_quantity WHERE product_id = @product_id"
        _command.Parameters.AddWithValue("@supplier_id", supplier_id)
        _command.Parameters.AddWithValue("@category_id", category_id)
        _command.Parameters.AddWithValue("@product_type_id", product_type_id)
        _command.Parameters.AddWithValue("@product_name", product_name)
        _command.Parameters.AddWithValue("@seller_sku", seller_sku)
        _command.Parameters.AddWithValue("@partnumber", partnumber)
        _command.Parameters.AddWithValue("@cost_tax_inc", cost_tax_inc)
        _command.Parameters.AddWithValue("@cost_tax_exc", cost_tax_exc)
        _command.Parameters.AddWithValue("@discount", discount)
        _command.Parameters.AddWithValue("@full_cost_tax_inc", full_cost_tax_inc)
        _command.Parameters.AddWithValue("@full_cost_tax_exc", full_cost_tax_exc)
        _command.Parameters.AddWithValue("@default_price", default_price)
        _command.Parameters.AddWithValue("@active", active)
        _command.Parameters.AddWithValue("@codebar", codebar)
        _command.Parameters.AddWithValue("@user_id", user_id)
        _command.Parameters.AddWithValue("@weight", weight)
        _command.Parameters.AddWithValue("@v_weight", v_weight)
        _command.Parameters.AddWithValue("@height", height)
        _command.Parameters.AddWithValue("@width", width)
        ' The argument spelled lenght feeds the length column; _addProduct and
        ' _updProductDimension map it the same way.
        _command.Parameters.AddWithValue("@length", lenght)
        _command.Parameters.AddWithValue("@upc", upc)
        _command.Parameters.AddWithValue("@is_kit", is_kit)
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@package_quantity", package_quantity)
        _command.Parameters.AddWithValue("@avoid_packing_count", avoid_packing_count)
        _command.Parameters.AddWithValue("@box_weight", box_weight)
        _command.Parameters.AddWithValue("@box_height", box_height)
        _command.Parameters.AddWithValue("@box_length", box_length)
        _command.Parameters.AddWithValue("@box_width", box_width)
        _command.Parameters.AddWithValue("@box_quantity", box_quantity)


        Try

            ' Only execution is inside Try, so a failure here becomes False rather than an
            ' exception for the caller.
            ModelMain._InsertUpdateData(_command)
            _ProductFullUpdate = True

        Catch ex As Exception
            _ProductFullUpdate = False


        End Try


    End Function

    Public Function _addProduct(product_name, product_type_id, model, partnumber, seller_sku, codebar, upc, active, category_id, supplier_id, cost_tax_inc, cost_tax_exc, default_price, v_weight, weight, height, lenght, width, user_id, full_cost_tax_inc, full_cost_tax_exc, discount, is_kit, package_quantity, avoid_packing_count, box_weight, box_height, box_length, box_width, box_quantity) As Integer

        ' Inserts one new product and returns the product_id that the database generated for it.
        Dim _command As New MySqlCommand

        ' Two columns reuse parameters: reference receives the seller SKU and special_price starts
        ' equal to default_price, while date_add is stamped by the server with NOW(). The trailing
        ' SELECT LAST_INSERT_ID() in the same batch returns the auto-increment id produced by this
        ' insert.
        _command.CommandText = "INSERT INTO `product`(
                            `supplier_id`, 
                            `category_id`, 
                            `product_type_id`, 
                            `product_name`, 
                            `seller_sku`, 
                            `reference`, 
                            `partnumber`, 
                            `cost_tax_inc`, 
                            `cost_tax_exc`, 
                            `discount`, 
                            `full_cost_tax_inc`, 
                            `full_cost_tax_exc`, 
                            `default_price`, 
                            `special_price`, 
                            `active`, 
                            `date_add`, 
                            `codebar`, 
                            `user_id`, 
                            `weight`, 
                            `v_weight`, 
                            `height`, 
                            `width`, 
                            `length`, 
                            `upc`,
                            `is_kit`,
                            `package_quantity`,
                            `avoid_packing_count`,
                            `box_weight`, 
                            `box_height`, 
                            `box_width`, 
                            `box_length`, 
                            `box_quantity`
                            ) 
                            VALUES (
                            @supplier_id,
                            @category_id,
                            @product_type_id,
                            @product_name,
                            @seller_sku,
                            @seller_sku,
                            @partnumber,
                            @cost_tax_inc,
                            @cost_tax_exc,
                            @discount,
                            @full_cost_tax_inc,
                            @full_cost_tax_exc,
                            @default_price,
                            @default_price,
                            @active,
                            NOW(),
                            @codebar,
                            @user_id,
                            @weight,
                            @v_weight,
                            @height,
                            @width,
                            @length,
                            @upc,
                            @is_kit,
                            @package_quantity,
                            @avoid_packing_count,
                            @box_weight,
                            @box_height,
                            @box_width,
                            @box_length,
                            @box_quantity
                            ); SELECT LAST_INSERT_ID()"
        _command.Parameters.AddWithValue("@supplier_id", supplier_id)
        _command.Parameters.AddWithValue("@category_id", category_id)
        _command.Parameters.AddWithValue("@product_type_id", product_type_id)
        _command.Parameters.AddWithValue("@product_name", product_name)
        _command.Parameters.AddWithValue("@seller_sku", seller_sku)
        _command.Parameters.AddWithValue("@cost_tax_inc", cost_tax_inc)
        _command.Parameters.AddWithValue("@cost_tax_exc", cost_tax_exc)
        _command.Parameters.AddWithValue("@discount", discount)
        _command.Parameters.AddWithValue("@full_cost_tax_inc", full_cost_tax_inc)
        _command.Parameters.AddWithValue("@full_cost_tax_exc", full_cost_tax_exc)
        _command.Parameters.AddWithValue("@default_price", default_price)
        _command.Parameters.AddWithValue("@active", active)
        _command.Parameters.AddWithValue("@codebar", codebar)
        ' The stored user id is taken from the text of UserID_lbl on the MDIParent1 form, so that
        ' label must hold a valid user id whenever a product is added.
        _command.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _command.Parameters.AddWithValue("@weight", weight)
        _command.Parameters.AddWithValue("@v_weight", v_weight)
        _command.Parameters.AddWithValue("@height", height)
        _command.Parameters.AddWithValue("@width", width)
        _command.Parameters.AddWithValue("@length", lenght)
        _command.Parameters.AddWithValue("@upc", upc)
        _command.Parameters.AddWithValue("@partnumber", partnumber)
        _command.Parameters.AddWithValue("@is_kit", is_kit)
        _command.Parameters.AddWithValue("@package_quantity", package_quantity)
        _command.Parameters.AddWithValue("@avoid_packing_count", avoid_packing_count)
        _command.Parameters.AddWithValue("@box_weight", box_weight)
        _command.Parameters.AddWithValue("@box_height", box_height)
        _command.Parameters.AddWithValue("@box_width", box_width)
        _command.Parameters.AddWithValue("@box_length", box_length)
        _command.Parameters.AddWithValue("@box_quantity", box_quantity)

        ' LAST_INSERT_ID yields a 64-bit value that is narrowed to Integer here, so an id above
        ' 2147483647 would raise an OverflowException.
        _addProduct = _execScalar(_command)

    End Function

    Public Sub _updProductCost(product_id, cost_tax_inc, cost_tax_exc, full_cost_tax_inc, full_cost_tax_exc, discount)

        ' Rewrites all five cost fields of one product together, so callers must pass every value,
        ' including those that did not change. There is no Try here, so any exception from
        ' execution reaches the caller.
        Dim _command As New MySqlCommand

        _command.CommandText = "UPDATE product SET cost_tax_inc = @cost_tax_inc, cost_tax_exc = @cost_tax_exc, full_cost_tax_inc = @full_cost_tax_inc, full_cost_tax_exc = @full_cost_tax_exc, discount = @discount WHERE product_id = @product_id"
        _command.Parameters.AddWithValue("@cost_tax_inc", cost_tax_inc)
        _command.Parameters.AddWithValue("@cost_tax_exc", cost_tax_exc)
        _command.Parameters.AddWithValue("@full_cost_tax_inc", full_cost_tax_inc)
        _command.Parameters.AddWithValue("@full_cost_tax_exc", full_cost_tax_exc)
        _command.Parameters.AddWithValue("@discount", discount)
        _command.Parameters.AddWithValue("@product_id", product_id)

        _InsertUpdateData(_command)

    End Sub

    Public Sub _updProductDimension(weight, height, lenght, width, product_id)

        Dim _command As New MySqlCommand

        ' Only the four physical dimensions change here. v_weight and the box_* columns keep their
        ' values; in this module, only _ProductFullUpdate rewrites those on an existing row.
        _command.CommandText = "UPDATE `product` SET `weight` = @weight, " &
                                "`height` = @height, " &
                                "`width` = @width, " &
                                "`length` = @length " &
                                " WHERE product_id = @product_id"
        _command.Parameters.AddWithValue("@weight", weight)
        _command.Parameters.AddWithValue("@height", height)
        _command.Parameters.AddWithValue("@width", width)
        _command.Parameters.AddWithValue("@length", lenght)
        _command.Parameters.AddWithValue("@product_id", product_id)

        _InsertUpdateData(_command)


    End Sub

    Public Sub _addKitProduct(product_id, kit_product_id, quantity)

        ' Inserts a product_kit row that links product_id to kit_product_id with a quantity,
        ' stamped with NOW(). Nothing here checks whether the pair already exists, so calling it
        ' twice creates two rows; use _existKit to test first.
        Dim _command As New MySqlCommand

        _command.CommandText = "INSERT INTO `product_kit` (`product_id`, `kit_product_id`, `quantity`, `date_created`, `user_id`) VALUES ( @product_id, @kit_product_id, @quantity, NOW(), @user_id);"
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@kit_product_id", kit_product_id)
        _command.Parameters.AddWithValue("@quantity", quantity)
        ' Like _addProduct, the user id comes from the UserID_lbl text on MDIParent1, not from an
        ' argument.
        _command.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _InsertUpdateData(_command)

    End Sub

    Public Sub _updKitProduct(kit_id, product_id, kit_product_id, quantity)

        Dim _command As New MySqlCommand

        ' All three keys must match, so a kit_id that does not belong to the given product pair
        ' updates nothing. Only quantity is changed.
        _command.CommandText = "UPDATE `product_kit` SET quantity = @quantity WHERE kit_id = @kit_id AND product_id = @product_id AND kit_product_id = @kit_product_id"
        _command.Parameters.AddWithValue("@quantity", quantity)
        _command.Parameters.AddWithValue("@kit_id", kit_id)
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@kit_product_id", kit_product_id)
        _InsertUpdateData(_command)

    End Sub

    Public Sub _delKitProduct(product_id, kit_product_id)

        Dim _command As New MySqlCommand

        ' The delete is keyed on the product pair alone, so every row for that pair is removed,
        ' including any duplicates left by repeated _addKitProduct calls.
        _command.CommandText = "DELETE FROM `product_kit` WHERE product_id = @product_id AND kit_product_id = @kit_product_id"
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@kit_product_id", kit_product_id)
        _InsertUpdateData(_command)

    End Sub

    Public Function _existKit(product_id, kit_product_id) As Boolean

        Dim _command As New MySqlCommand

        ' count(kit_id) always returns one number, which is 0 when the pair has no row, so the
        ' scalar always has a value to convert.
        _command.CommandText = "SELECT count(kit_id) FROM `product_kit` WHERE product_id = @product_id AND kit_product_id = @kit_product_id"
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@kit_product_id", kit_product_id)

        Dim _count As Integer = _execScalar(_command)

        If _count > 0 Then
            _existKit = True
        Else
            _existKit = False
        End If


    End Function

    Public Function _ProductExtist(product_id) As Boolean

        Dim _command As New MySqlCommand

        ' Existence is checked against the mu_v_productinfo view rather than the product table, so
        ' a product counts as present only if that view includes it.
        _command.CommandText = "SELECT count(*) FROM mu_v_productinfo WHERE product_id = @product_id"
        _command.Parameters.AddWithValue("@product_id", product_id)

        ' count(*) returns 0 rather than no row when nothing matches, so any value above 0 means
        ' the id was found.
        Dim _count As Integer = _execScalar(_command)

        If _count > 0 Then
            _ProductExtist = True
        Else
            _ProductExtist = False
        End If


    End Function

    Public Sub _ProductChangeLog(product_id As Integer, request_str As String, response_str As String, channel_id As Integer, user_id As Integer)

        Dim _command As New MySqlCommand

        ' Records one request and response exchange for a product on a channel. Both strings are
        ' stored exactly as passed, and the timestamp comes from the server's NOW(). The Integer
        ' arguments are bound as integers, because their declared types drive AddWithValue.
        _command.CommandText = "INSERT INTO `product_change_log` (`product_id`, `request_str`, `response_str` , `channel_id`, `user_id`, `date_created`) VALUES (@product_id, @request_str,  @response_str, @channel_id, @user_id, NOW());"
        _command.Parameters.AddWithValue("@product_id", product_id)
        _command.Parameters.AddWithValue("@request_str", request_str)
        _command.Parameters.AddWithValue("@response_str", response_str)
        _command.Parameters.AddWithValue("@channel_id", channel_id)
        _command.Parameters.AddWithValue("@user_id", user_id)
        _InsertUpdateData(_command)

    End Sub


End Module
