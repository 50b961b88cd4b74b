Imports FenroVan

''' <summary>Inventory and stock moves: adjustments, mass update, bin transfer, kardex, stock by location, picking.</summary>
Public Class InventoryTests


    ''' <summary>A user (logged in through the program's login), a supplier, a product and a warehouse with two locations.</summary>
    Friend Class Stock
        Public UserId, SupplierId, ProductId, WarehouseId, Loc1, Loc2 As Integer
        Public Sku, Warehouse As String
    End Class

    Friend Shared Function NewStock(Optional changestock As Integer = 1) As Stock
        Dim s As New Stock
        Dim n = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim email = "inv" & n & "@example.com"
        s.UserId = CInt(Exec("INSERT INTO user (email, pass, user_fullname, warehouse_manualadjust, warehouse_changestock) VALUES (@p0, MD5('x'), 'Inventario " & n & "', 1, @p1)", email, changestock))
        ModelUser._login(email, "x")
        s.SupplierId = CInt(Exec("INSERT INTO supplier (supplier_name, active) VALUES (@p0, 1)", "Prov " & n))
        s.Sku = "SKU-" & n
        s.ProductId = CInt(Exec("INSERT INTO product (supplier_id, product_name, seller_sku, active, is_kit) VALUES (@p0, @p1, @p2, 1, 0)", s.SupplierId, "Producto " & n, s.Sku))
        s.Warehouse = "ALM-" & n
        s.WarehouseId = CInt(Exec("INSERT INTO warehouse (warehouse_name, reference, warehouse_type_id) VALUES (@p0, @p0, 1)", s.Warehouse))
        s.Loc1 = CInt(Exec("INSERT INTO location (warehouse_id, location_name, barcode) VALUES (@p0, 'A-01', @p1)", s.WarehouseId, "BC1" & n))
        s.Loc2 = CInt(Exec("INSERT INTO location (warehouse_id, location_name, barcode) VALUES (@p0, 'B-02', @p1)", s.WarehouseId, "BC2" & n))
        Return s
    End Function

    Friend Shared Function Qty(product_id As Integer, location_id As Integer) As Object
        Return Scalar("SELECT quantity FROM product_location WHERE product_id = @p0 AND location_id = @p1", product_id, location_id)
    End Function

    <Fact>
    Public Sub StockUpdateMovesBetweenLocationsAndAdjusts()
        Dim s = NewStock()
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 10)", s.ProductId, s.Loc1)
        ModelWarehouse._ProductStockUpdate(s.ProductId, 4, 3, "9001", "77", s.Loc1, s.Loc2, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        Assert.Equal(6, CInt(Qty(s.ProductId, s.Loc1)))
        Assert.Equal(4, CInt(Qty(s.ProductId, s.Loc2)))
        Dim m = Table("SELECT * FROM stock_move WHERE product_id = @p0", s.ProductId)
        Assert.Equal(1, m.Rows.Count)
        Assert.Equal("9001", m.Rows(0)("source"))
        Assert.Equal("77", m.Rows(0)("comments"))
        Assert.Equal(s.UserId, CInt(m.Rows(0)("user_id")))
        ' Same location on both sides: the stock there becomes the quantity.
        ModelWarehouse._ProductStockUpdate(s.ProductId, 25, 4, "b1", "Conteo", s.Loc2, s.Loc2, "0.00", "0.00", "0.00", "0.00", "0.00", "0.00")
        Assert.Equal(25, CInt(Qty(s.ProductId, s.Loc2)))
        Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM stock_move WHERE product_id = @p0", s.ProductId)))
    End Sub

    <Fact>
    Public Sub GetLocationFindsLocationsWithEnoughStock()
        Dim s = NewStock()
        Exec("INSERT INTO product_location (product_id, location_id, quantity) VALUES (@p0, @p1, 3), (@p0, @p2, 8)", s.ProductId, s.Loc1, s.Loc2)
        Dim ds = ModelWarehouse._getLocation(s.WarehouseId, s.ProductId, 5)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Assert.Equal(s.Loc2, CInt(ds.Tables(0).Rows(0)("location_id")))
        Assert.Equal("B-02", ds.Tables(0).Rows(0)("location_name"))
        Assert.Equal(s.Warehouse, ds.Tables(0).Rows(0)("reference"))
        Assert.StartsWith("BC2", CStr(ds.Tables(0).Rows(0)("barcode")))
        Assert.Equal(0, ModelWarehouse._getLocation(s.WarehouseId, s.ProductId, 9).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub GetKitItemsListsComponents()
        Dim s = NewStock()
        Dim kit = CInt(Exec("INSERT INTO product (supplier_id, product_name, seller_sku, is_kit) VALUES (@p0, 'Kit', @p1, 1)", s.SupplierId, "KIT-" & s.Sku))
        Exec("INSERT INTO product_kit (product_id, kit_product_id, quantity) VALUES (@p0, @p1, 2)", kit, s.ProductId)
        Dim ds = ModelWarehouse._getKitItems(kit)
        Assert.Equal(1, ds.Tables(0).Rows.Count)
        Dim r = ds.Tables(0).Rows(0)
        Assert.Equal(s.ProductId, CInt(r("P_kit_product_id")))
        Assert.Equal(2, CInt(r("p_quantity")))
        Assert.Equal(2, CInt(r("quantity")))
        Assert.Equal(s.Sku, r("seller_sku"))
        Assert.StartsWith("Prov ", CStr(r("supplier_name")))
    End Sub
End Class
