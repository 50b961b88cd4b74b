' Shows a product's cost history in a grid and records a new cost for it. On load,
' _loadProductPricing queries the pricing rows for the ID in ProductIDLbl, joined to user names
' and newest first, and binds them to three read-only columns. The button checks the entered cost,
' inserts a row stamped by the database, reloads the grid and copies the cost into ProductForm,
' which the opener must set before the button is clicked.
Imports MySqlConnector
Public Class ProductPricing
    ''' <summary>The product form that opened this dialog; it shows the new cost.</summary>
    Public ProductForm As ProductFormfrm
    Private Sub ProductPricing_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The label text is compared to 0 through implicit conversion, so an ID of 0 runs no query
        ' and the grid stays empty.
        If Me.ProductIDLbl.Text = 0 Then
            Exit Sub
        End If
        _loadProductPricing()
    End Sub

    Public Sub _loadProductPricing()
        Dim sql As New MySqlCommand
        Dim ds As DataSet
        Dim productID As Integer
        ' Clearing columns and source first lets each reload rebuild the three columns instead of
        ' adding to earlier ones.
        Me.DataGridView1.Columns.Clear()
        Me.DataGridView1.DataSource = Nothing

        productID = Me.ProductIDLbl.Text

        ' The left join keeps pricing rows whose user_id has no matching user, and user_fullname
        ' is then null.
        sql.CommandText = "SELECT
                            a.product_id,
                            a.cost,
                            a.date_created,
                            a.user_id,
                            u.user_fullname
                            FROM
                            product_pricing AS a
                            left join user as u on a.user_id = u.user_id WHERE product_id = " & productID

        sql.CommandText &= " ORDER BY date_created DESC"

        Dim ct As Integer


        ds = _GetDataSet(sql, "ds_product")
        ct = ds.Tables(0).Rows.Count()
        If ct < 0 Then
            MsgBox("Sin resultados en la busqueda", vbCritical, "Sin resultados")

        Else
            ' With auto-generation off, only the three mapped fields show, and product_id and
            ' user_id stay hidden in the bound table.
            Me.DataGridView1.AutoGenerateColumns = False
            Me.DataGridView1.ColumnCount = 3
            Me.DataGridView1.Columns(0).Name = "cost"
            Me.DataGridView1.Columns(0).HeaderText = "CostoReal"
            Me.DataGridView1.Columns(0).DataPropertyName = "cost"
            Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            Me.DataGridView1.Columns(0).ReadOnly = True

            Me.DataGridView1.Columns(1).Name = "date_created"
            Me.DataGridView1.Columns(1).HeaderText = "FechaCreacion"
            Me.DataGridView1.Columns(1).DataPropertyName = "date_created"
            Me.DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            Me.DataGridView1.Columns(1).ReadOnly = True

            Me.DataGridView1.Columns(2).Name = "user_fullname"
            Me.DataGridView1.Columns(2).HeaderText = "CreadoPor"
            Me.DataGridView1.Columns(2).DataPropertyName = "user_fullname"
            Me.DataGridView1.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            Me.DataGridView1.Columns(2).ReadOnly = True
            Me.DataGridView1.DataSource = ds.Tables(0)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sql As New MySqlCommand
        Dim newCost As Decimal
        Dim productID As Integer
        ' Checking first keeps text like "abc" from reaching the implicit Decimal conversion
        ' below.
        If Not IsNumeric(Me.RealCostTxt.Text) Then
            MsgBox("El nuevo costo debe ser numerico", vbInformation)
            Exit Sub
        End If
        newCost = Me.RealCostTxt.Text
        productID = Me.ProductIDLbl.Text
        sql.CommandText = "INSERT INTO product_pricing(product_id,cost,date_created,user_id) values(@product_id,@cost,NOW(),@user_id)"
        sql.Parameters.AddWithValue("@product_id", productID)
        sql.Parameters.AddWithValue("@cost", newCost)
        sql.Parameters.AddWithValue("@user_id", MDIParent1.UserID_lbl.Text)
        _InsertUpdateData(sql)
        ' Reloading after the insert puts the new row at the top because of the descending date
        ' order.
        _loadProductPricing()
        ProductForm.TXTCostTaxInc.Text = newCost
    End Sub
End Class
