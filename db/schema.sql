-- Tables and views the program uses (MariaDB, utf8mb4); the same file serves the main and the MX database:
-- mysql DB < db/schema.sql. Flags are TINYINT, not TINYINT(1) (MySqlConnector would return Boolean).
-- Added beyond the code's table list, for views and fixed ids: accounts_payable, paynote_header, location_type,
-- return_status, move_type.
-- Names qualified with `merchantu`. in the code (run only in a database of that name): SaleOrderFormfrm order
-- header query, WarehouseDeliveryOrderListByWarehouse.Search delivery list, ModelReturns UPDATE merchantu.return.
SET NAMES utf8mb4;

CREATE TABLE `99Minutos_deliveryType` (id INT AUTO_INCREMENT PRIMARY KEY, DeliveryType_code VARCHAR(100), serviceType_status TINYINT NOT NULL DEFAULT 1) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE accounts_payable (ap_id INT AUTO_INCREMENT PRIMARY KEY, supplier_id INT, invoice_nbr VARCHAR(50), invoice_date DATETIME, extended_cost_tax_exc DECIMAL(12,2), current_status_id INT, paynote_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE accounts_payable_status (accounts_payable_status_id INT AUTO_INCREMENT PRIMARY KEY, accounts_payable_status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE advance_supplier (advance_supplier_id INT AUTO_INCREMENT PRIMARY KEY, supplier_id INT, amount DECIMAL(12,2), date_created DATETIME, date_payed DATETIME, user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE carrier (carrier_id INT AUTO_INCREMENT PRIMARY KEY, carrier_name VARCHAR(100), active TINYINT NOT NULL DEFAULT 1) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE channel (channel_id INT AUTO_INCREMENT PRIMARY KEY, channel_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE credit_note (id INT AUTO_INCREMENT PRIMARY KEY, invoice_credit_note VARCHAR(50), status_credit_note TINYINT, supplier_id INT, amount DECIMAL(12,2), credit_note_type_id INT, comments TEXT, date_created DATETIME, date_created_real DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE credit_note_type (credit_note_type_id INT AUTO_INCREMENT PRIMARY KEY, description VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE customer (customer_id INT AUTO_INCREMENT PRIMARY KEY, customer_name VARCHAR(150), customer_phone VARCHAR(50), customer_address1 VARCHAR(255), customer_address2 VARCHAR(255), customer_address3 VARCHAR(255), customer_taxid VARCHAR(20), grouptype TINYINT, enable TINYINT NOT NULL DEFAULT 1) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE document_base64 (id INT AUTO_INCREMENT PRIMARY KEY, document_base64 LONGTEXT, ext_type TINYINT, document_type TINYINT, source_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE location (location_id INT AUTO_INCREMENT PRIMARY KEY, warehouse_id INT, location_name VARCHAR(100), location_type_id INT, is_scrap TINYINT NOT NULL DEFAULT 0, is_return TINYINT NOT NULL DEFAULT 0, pasillo VARCHAR(20) NOT NULL DEFAULT '', x VARCHAR(20) NOT NULL DEFAULT '', y VARCHAR(20) NOT NULL DEFAULT '', z VARCHAR(20) NOT NULL DEFAULT '', barcode VARCHAR(50), active TINYINT NOT NULL DEFAULT 1) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE location_type (location_type_id INT AUTO_INCREMENT PRIMARY KEY, location_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_amazonitem (id INT AUTO_INCREMENT PRIMARY KEY, SKU_del_vendedor VARCHAR(100), `listing-id` VARCHAR(50), Titulo_del_producto VARCHAR(500), Precio DECIMAL(12,2), Sale_Price DECIMAL(12,2), ASIN_1 VARCHAR(20)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_claroshoporderitem (cs_id INT AUTO_INCREMENT PRIMARY KEY, claroshop_order_number VARCHAR(50), estatus VARCHAR(50), guia VARCHAR(100), estatus_guia VARCHAR(50)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_configuration (id INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(100) NOT NULL UNIQUE, value TEXT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_linioitems (id INT AUTO_INCREMENT PRIMARY KEY, Seller_Sku VARCHAR(100), Name VARCHAR(500), Price DECIMAL(12,2), Sale_Price DECIMAL(12,2), Status VARCHAR(50)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_meliitems (id INT AUTO_INCREMENT PRIMARY KEY, seller_custom_field VARCHAR(100), item_id VARCHAR(50), title VARCHAR(500), category_id VARCHAR(50), base_price DECIMAL(12,2), price DECIMAL(12,2), sold_quantity INT, listing_type_id VARCHAR(50), shipping_logistic_type VARCHAR(50), status VARCHAR(50), shipping_cost_discount DECIMAL(12,2), permalink VARCHAR(500)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_melimediations_shipping_details (id INT AUTO_INCREMENT PRIMARY KEY, meli_oid VARCHAR(50), tracking_number VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_searsorderitem (sr_id INT AUTO_INCREMENT PRIMARY KEY, sears_order_number VARCHAR(50), estatus VARCHAR(50), guia VARCHAR(100), estatus_guia VARCHAR(50)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_walmartitems (id INT AUTO_INCREMENT PRIMARY KEY, SKU_de_oferta VARCHAR(100), SKU_de_producto VARCHAR(100), Producto VARCHAR(500), Categoria_Label VARCHAR(200), Precio DECIMAL(12,2), Activado VARCHAR(20)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE m_zip_code (id INT AUTO_INCREMENT PRIMARY KEY, d_code VARCHAR(10), d_state VARCHAR(100), d_municipality VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE merchant_action (action_id INT AUTO_INCREMENT PRIMARY KEY, action_name VARCHAR(100), action_active TINYINT NOT NULL DEFAULT 1, action_form VARCHAR(100), action_order INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE move_reason (reason_id INT AUTO_INCREMENT PRIMARY KEY, reason_description VARCHAR(200)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE move_type (move_type_id INT AUTO_INCREMENT PRIMARY KEY, move_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE operator (operador_id INT AUTO_INCREMENT PRIMARY KEY, fullname VARCHAR(150), active TINYINT NOT NULL DEFAULT 1) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE payment_form (payment_form_id INT AUTO_INCREMENT PRIMARY KEY, payment_form_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE paynote_header (paynote_id INT AUTO_INCREMENT PRIMARY KEY, supplier_id INT, status_id INT, comments TEXT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE paynote_payment (id INT AUTO_INCREMENT PRIMARY KEY, paynote_id INT, advance_supplier_id INT, ap_id INT, invoice_nbr VARCHAR(50), bank_name VARCHAR(100), payment_form_id INT, reference VARCHAR(100), comments TEXT, amount DECIMAL(12,2), user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE paynote_status (status_id INT AUTO_INCREMENT PRIMARY KEY, status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE pcg_request (id INT AUTO_INCREMENT PRIMARY KEY, request_str LONGTEXT, response_str LONGTEXT, purchase_order_id VARCHAR(100), sale_order_id VARCHAR(50), date_created DATETIME, source VARCHAR(50), user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE picking_list (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, batch VARCHAR(50), warehouse_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product (product_id INT AUTO_INCREMENT PRIMARY KEY, supplier_id INT, category_id INT, product_type_id INT, product_name VARCHAR(500), seller_sku VARCHAR(100), reference VARCHAR(100), partnumber VARCHAR(100),
  cost_tax_inc DECIMAL(12,2), cost_tax_exc DECIMAL(12,2), discount DECIMAL(12,2), full_cost_tax_inc DECIMAL(12,2), full_cost_tax_exc DECIMAL(12,2), default_price DECIMAL(12,2), special_price DECIMAL(12,2), product_real_cost DECIMAL(12,2),
  active TINYINT NOT NULL DEFAULT 1, date_add DATETIME, codebar VARCHAR(50), upc VARCHAR(50), user_id INT, weight DECIMAL(10,2), v_weight DECIMAL(10,2), height DECIMAL(10,2), width DECIMAL(10,2), length DECIMAL(10,2),
  is_kit TINYINT NOT NULL DEFAULT 0, package_quantity INT NOT NULL DEFAULT 0, avoid_packing_count TINYINT NOT NULL DEFAULT 0,
  box_weight DECIMAL(10,2), box_height DECIMAL(10,2), box_length DECIMAL(10,2), box_width DECIMAL(10,2), box_quantity INT, KEY (seller_sku)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_change_log (id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, request_str LONGTEXT, response_str LONGTEXT, channel_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_kit (kit_id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, kit_product_id INT, quantity INT, date_created DATETIME, user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_location (id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, location_id INT, quantity INT NOT NULL DEFAULT 0, date_creation DATETIME, date_updated DATETIME, KEY (product_id, location_id)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_pricing (id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, cost DECIMAL(12,2), date_created DATETIME, user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_to_publication (id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, reference1 VARCHAR(100), reference2 VARCHAR(100), channel_id INT, date_created DATETIME, user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE product_type (product_type_id INT AUTO_INCREMENT PRIMARY KEY, product_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_cancel_type (cancel_type_id INT AUTO_INCREMENT PRIMARY KEY, cancel_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_order_detail (purchase_order_detail_id INT AUTO_INCREMENT PRIMARY KEY, purchase_order_id INT, product_id INT, quantity INT, expected_quantity INT, unit_cost_tax_inc DECIMAL(12,2), unit_cost_tax_exc DECIMAL(12,2),
  purchase_type INT, discount DECIMAL(12,2), linio_order_number TEXT, combination TEXT, date_add DATETIME, purchase_order_status_id INT, purchase_order_substatus_id INT, quantity_rec INT, reception_date DATETIME,
  invoice_nbr VARCHAR(50), invoice_amount DECIMAL(12,2), c1 DECIMAL(12,2), c2 DECIMAL(12,2), c3 DECIMAL(12,2), exchange_type DECIMAL(12,4), KEY (purchase_order_id)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_order_header (purchase_order_id INT AUTO_INCREMENT PRIMARY KEY, company_id INT, purchase_order_status_id INT, purchase_order_substatus_id INT, user_id INT, total_tax_inc DECIMAL(12,2), total_tax_exc DECIMAL(12,2),
  date_add DATETIME, supplier_id INT, reference VARCHAR(100), comments TEXT, number_dao VARCHAR(50), pedimento VARCHAR(50), payment_form VARCHAR(50), appointment_date DATETIME, appointment_contact VARCHAR(150),
  purchase_type_id INT, cancel_type INT, canceled_by INT, cancel_reason TEXT, operator_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_order_status (purchase_order_status_id INT AUTO_INCREMENT PRIMARY KEY, status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_order_subtrack (id INT AUTO_INCREMENT PRIMARY KEY, purchase_order_id INT, purchase_order_substatus_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE purchase_order_track (id INT AUTO_INCREMENT PRIMARY KEY, purchase_order_id INT, purchase_order_status_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE `return` (id_return INT AUTO_INCREMENT PRIMARY KEY, product_id INT, seller_sku VARCHAR(100), reference_order_number VARCHAR(100), channel_id INT, tracking_number VARCHAR(100), carrier_id INT, current_status INT,
  reason_id INT, merchandise_state_id INT, date_created DATETIME, date_received DATETIME, user_id INT, quantity INT, comments TEXT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE return_detail (id INT AUTO_INCREMENT PRIMARY KEY, id_return INT, product_id INT, quantity INT, trackingNumber_forward VARCHAR(100), carrierName_return VARCHAR(100), trackingNumber_return VARCHAR(100), comments TEXT,
  date_created DATETIME, date_processing DATETIME, location_id INT, carrier_id INT, cancelled_comments TEXT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE return_header (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, date_created DATETIME, date_return DATETIME, status_id INT, user_id INT, return_reason_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE return_status (status_id INT AUTO_INCREMENT PRIMARY KEY, status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE return_track (id INT AUTO_INCREMENT PRIMARY KEY, return_id INT, status_id INT, date_created DATETIME, user_id INT, query_text TEXT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE return_tracking (id INT AUTO_INCREMENT PRIMARY KEY, id_return INT, status_id INT, date_created DATETIME, user_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_mkp_status (id INT AUTO_INCREMENT PRIMARY KEY, status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_comments (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, comments TEXT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_detail (sale_order_detail_id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, product_id INT, quantity INT, unit_price_tax_inc DECIMAL(12,2), unit_price_tax_exc DECIMAL(12,2), sale_order_status_id INT,
  date_add DATETIME, flag INT, product_avg_cost DECIMAL(12,2), combination VARCHAR(255), KEY (sale_order_id)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_folio (id INT AUTO_INCREMENT PRIMARY KEY, folio VARCHAR(50), estatus TINYINT NOT NULL DEFAULT 1, carrier_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_header (sale_order_id INT AUTO_INCREMENT PRIMARY KEY, customer_id INT, user_id INT, sale_order_type_id INT, payment_id INT, sale_order_status_id INT, carrier_id INT, date_add DATETIME,
  shipping_recipient VARCHAR(255), shipping_address1 VARCHAR(255), shipping_address2 VARCHAR(255), shipping_city VARCHAR(100), shipping_state VARCHAR(100), shippinig_statecode VARCHAR(10), shipping_zipcode VARCHAR(10),
  shipping_neighborhood VARCHAR(150), shipping_municipality VARCHAR(150), shipping_phone VARCHAR(50), shipping_cost DECIMAL(12,2), comments TEXT, linio_order_number VARCHAR(100), ml_order_number VARCHAR(100),
  reference_order_number VARCHAR(100), shipment_provider VARCHAR(100), shipping_status VARCHAR(50), shipping_substatus VARCHAR(50), carrier_shipping_status VARCHAR(255), carrier_date_tracking DATETIME,
  tracking_number VARCHAR(100), count_items INT, multiguia_flag TINYINT NOT NULL DEFAULT 0, multiguia_warranty_flag TINYINT NOT NULL DEFAULT 0, mediation_status VARCHAR(50) DEFAULT '', location_id_kit VARCHAR(255),
  warehouse_id INT, pack_id VARCHAR(50), shipping_id_number VARCHAR(50), total_price_tax_inc DECIMAL(12,2), total_cost_tax_inc DECIMAL(12,2), KEY (reference_order_number), KEY (shipping_id_number)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_payment_list (payment_id INT AUTO_INCREMENT PRIMARY KEY, payment_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_statement (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, balance DECIMAL(12,2), charges DECIMAL(12,2), comission DECIMAL(12,2), shipping_charge DECIMAL(12,2), others DECIMAL(12,2)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_status (sale_order_status_id INT AUTO_INCREMENT PRIMARY KEY, status_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_tracking (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, sale_order_detail_id INT, sale_order_status_id INT, user_id INT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_tracking_number (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, tracking_number VARCHAR(100), tracking_base64 LONGTEXT, date_created DATETIME, label_type TINYINT NOT NULL DEFAULT 1, KEY (sale_order_id)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_type (sale_order_type_id INT AUTO_INCREMENT PRIMARY KEY, order_sale_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sale_order_warranty (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, warranty_type_id INT, tracking_number VARCHAR(100), comments TEXT, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE shipping_label_info (id INT AUTO_INCREMENT PRIMARY KEY, sale_order_id INT, tracking_number VARCHAR(100), carrier_name VARCHAR(100), service_type VARCHAR(100), shipment_cost DECIMAL(12,2), shipment_type TINYINT, user_id INT, date_created DATETIME, KEY (sale_order_id), KEY (tracking_number)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE stock_move (id INT AUTO_INCREMENT PRIMARY KEY, product_id INT, quantity INT, move_type_id INT, source VARCHAR(50), comments VARCHAR(255), source_location_id INT, destination_location_id INT, user_id INT, date_created DATETIME, KEY (product_id)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE stock_update_csv (id INT AUTO_INCREMENT PRIMARY KEY, batch_name VARCHAR(50), file_name VARCHAR(255), location_id INT, product_id INT, quantity INT, user_id INT, date_creation DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE supplier (supplier_id INT AUTO_INCREMENT PRIMARY KEY, supplier_type_id INT, supplier_name VARCHAR(150), fiscalname VARCHAR(255), supplier_address1 VARCHAR(255), supplier_address2 VARCHAR(255), supplier_address3 VARCHAR(255),
  supplier_zipcode VARCHAR(10), supplier_phone VARCHAR(50), contact_name VARCHAR(150), contact_phone VARCHAR(50), contact_email VARCHAR(150), active TINYINT NOT NULL DEFAULT 1, date_created DATETIME) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE supplier_type (supplier_type_id INT AUTO_INCREMENT PRIMARY KEY, supplier_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE user (user_id INT AUTO_INCREMENT PRIMARY KEY, email VARCHAR(150), pass CHAR(32), alpha TINYINT NOT NULL DEFAULT 0, user_name VARCHAR(100), user_fullname VARCHAR(150), printer1 VARCHAR(150), warehouse_id INT NOT NULL DEFAULT 0,
  product_edit TINYINT NOT NULL DEFAULT 0, warehouse_manualadjust TINYINT NOT NULL DEFAULT 0, warehouse_changestock TINYINT NOT NULL DEFAULT 0, menu_sales TINYINT NOT NULL DEFAULT 0, menu_purchase TINYINT NOT NULL DEFAULT 0,
  purchase_returns TINYINT NOT NULL DEFAULT 0, menu_warehouse TINYINT NOT NULL DEFAULT 0, warehouse_salidas TINYINT NOT NULL DEFAULT 0, warehouse_salidas_cti TINYINT NOT NULL DEFAULT 0, warehouse_recepciones TINYINT NOT NULL DEFAULT 0,
  warehouse_transferencias TINYINT NOT NULL DEFAULT 0, warehouse_empaque TINYINT NOT NULL DEFAULT 0, warehouse_empaquebeta TINYINT NOT NULL DEFAULT 0, warehouse_picking TINYINT NOT NULL DEFAULT 0, warehouse_inventario TINYINT NOT NULL DEFAULT 0,
  warehouse_returns TINYINT NOT NULL DEFAULT 0, warehouse_config TINYINT NOT NULL DEFAULT 0, menu_accounting TINYINT NOT NULL DEFAULT 0, menu_cs TINYINT NOT NULL DEFAULT 0, cs_returns TINYINT NOT NULL DEFAULT 0, menu_config TINYINT NOT NULL DEFAULT 0,
  menu_product TINYINT NOT NULL DEFAULT 0, bitacora_ventas TINYINT NOT NULL DEFAULT 0, bitacora_compras TINYINT NOT NULL DEFAULT 0, bitacora_cti TINYINT NOT NULL DEFAULT 0) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE warehouse (warehouse_id INT AUTO_INCREMENT PRIMARY KEY, warehouse_name VARCHAR(150), reference VARCHAR(100), address_1 VARCHAR(255), address_2 VARCHAR(255), active TINYINT NOT NULL DEFAULT 1, warehouse_type_id INT DEFAULT 1,
  company VARCHAR(150), contact_name VARCHAR(150), contact_phone VARCHAR(50), contact_email VARCHAR(150), country VARCHAR(50), city VARCHAR(100), state VARCHAR(100), statecode VARCHAR(10), zipcode VARCHAR(10), comments_reference VARCHAR(255)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE warehouse_type (warehouse_type_id INT AUTO_INCREMENT PRIMARY KEY, warehouse_type_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE warranty_type (warranty_type_id INT AUTO_INCREMENT PRIMARY KEY, warranty_name VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE zipcode_coverage (id INT AUTO_INCREMENT PRIMARY KEY, zipcode VARCHAR(10), carrier_id INT) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE zipcode_state (id INT AUTO_INCREMENT PRIMARY KEY, zipcode VARCHAR(10), state VARCHAR(100)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE VIEW mu_v_accounts_payable AS SELECT ap.ap_id, ap.invoice_nbr, ap.invoice_date, st.accounts_payable_status_name, u.user_name, ap.date_created, ap.extended_cost_tax_exc, s.supplier_name, ap.paynote_id, ap.supplier_id, ap.current_status_id
  FROM accounts_payable ap LEFT JOIN accounts_payable_status st ON st.accounts_payable_status_id = ap.current_status_id LEFT JOIN user u ON u.user_id = ap.user_id LEFT JOIN supplier s ON s.supplier_id = ap.supplier_id;
CREATE VIEW mu_v_paynote_header AS SELECT pn.paynote_id, (SELECT SUM(ap.extended_cost_tax_exc) FROM accounts_payable ap WHERE ap.paynote_id = pn.paynote_id) AS extended_cost_tax_exc, pn.supplier_id, s.supplier_name,
  pn.date_created, pn.comments, (SELECT GROUP_CONCAT(ap.invoice_nbr SEPARATOR ', ') FROM accounts_payable ap WHERE ap.paynote_id = pn.paynote_id) AS invoice_nbr, pn.status_id, ps.status_name, u.user_fullname
  FROM paynote_header pn LEFT JOIN supplier s ON s.supplier_id = pn.supplier_id LEFT JOIN paynote_status ps ON ps.status_id = pn.status_id LEFT JOIN user u ON u.user_id = pn.user_id;
CREATE VIEW mu_v_locationinfo AS SELECT l.location_id, l.location_type_id, lt.location_type_name, l.warehouse_id, w.warehouse_name, w.warehouse_type_id, w.active AS warehouse_active, w.reference, l.location_name,
  l.is_scrap, l.is_return, l.pasillo, l.x, l.y, l.z, l.barcode, l.active
  FROM location l LEFT JOIN location_type lt ON lt.location_type_id = l.location_type_id LEFT JOIN warehouse w ON w.warehouse_id = l.warehouse_id;
CREATE VIEW mu_v_product_to_location AS SELECT pl.product_id, pl.location_id, pl.quantity, w.reference, l.location_name, pl.date_creation, pl.date_updated, w.warehouse_name, w.warehouse_id, w.warehouse_type_id, l.location_type_id
  FROM product_location pl JOIN location l ON l.location_id = pl.location_id JOIN warehouse w ON w.warehouse_id = l.warehouse_id;
CREATE VIEW mu_v_product_to_publicationinfo AS SELECT pp.id, pp.product_id, c.channel_name, pp.reference1, pp.reference2, pp.date_created
  FROM product_to_publication pp LEFT JOIN channel c ON c.channel_id = pp.channel_id;
CREATE VIEW mu_v_productinfo AS SELECT p.product_id, p.product_name, p.supplier_id, s.supplier_name, p.product_type_id, p.category_id, p.seller_sku, p.codebar, p.upc, p.cost_tax_inc, p.cost_tax_exc, p.product_real_cost,
  p.default_price, p.avoid_packing_count, p.active, p.is_kit, (SELECT IFNULL(SUM(pl.quantity), 0) FROM product_location pl WHERE pl.product_id = p.product_id) AS qty_available,
  p.v_weight, p.weight, p.height, p.length, p.width, p.package_quantity, p.box_quantity, p.box_weight, p.box_height, p.box_length, p.box_width, u.user_name AS created_by, p.date_add
  FROM product p LEFT JOIN supplier s ON s.supplier_id = p.supplier_id LEFT JOIN user u ON u.user_id = p.user_id;
CREATE VIEW mu_v_picking_list_info AS
  SELECT pl.batch, p.product_id, p.seller_sku, p.product_name, w.warehouse_name, sod.quantity AS kit_qty
  FROM picking_list pl JOIN sale_order_detail sod ON sod.sale_order_id = pl.sale_order_id JOIN product p ON p.product_id = sod.product_id LEFT JOIN warehouse w ON w.warehouse_id = pl.warehouse_id WHERE p.is_kit <> 1
  UNION ALL
  SELECT pl.batch, c.product_id, c.seller_sku, c.product_name, w.warehouse_name, sod.quantity * pk.quantity AS kit_qty
  FROM picking_list pl JOIN sale_order_detail sod ON sod.sale_order_id = pl.sale_order_id JOIN product p ON p.product_id = sod.product_id AND p.is_kit = 1
  JOIN product_kit pk ON pk.product_id = p.product_id JOIN product c ON c.product_id = pk.kit_product_id LEFT JOIN warehouse w ON w.warehouse_id = pl.warehouse_id;
CREATE VIEW mu_v_returninfo AS SELECT r.id_return, (SELECT h.sale_order_id FROM sale_order_header h WHERE h.reference_order_number = r.reference_order_number ORDER BY h.sale_order_id DESC LIMIT 1) AS sale_order_id,
  rs.status_name AS return_status_name, r.date_created, r.reference_order_number, r.product_id, r.seller_sku, p.product_name, s.supplier_name, r.quantity, r.tracking_number
  FROM `return` r LEFT JOIN return_status rs ON rs.status_id = r.current_status LEFT JOIN product p ON p.product_id = r.product_id LEFT JOIN supplier s ON s.supplier_id = p.supplier_id;
CREATE VIEW mu_v_stockmoves AS SELECT sm.id, sm.source, u.user_fullname, sm.quantity, sm.date_created, sm.product_id, sm.move_type_id, sm.source_location_id, sm.destination_location_id
  FROM stock_move sm LEFT JOIN user u ON u.user_id = sm.user_id;
CREATE VIEW v_getProductListFull_2 AS SELECT p.product_id, p.product_name, p.seller_sku, p.cost_tax_inc, p.product_real_cost, p.supplier_id, s.supplier_name, p.active
  FROM product p LEFT JOIN supplier s ON s.supplier_id = p.supplier_id;
CREATE VIEW v_getPurchaseOrderDetailByPOID2 AS SELECT d.purchase_order_detail_id, d.purchase_order_id, d.product_id, d.quantity, d.invoice_nbr, d.date_add FROM purchase_order_detail d;
CREATE VIEW v_getPurchaseOrderHeaderByID AS SELECT h.purchase_order_id, h.supplier_id, s.supplier_name, h.reference, h.date_add
  FROM purchase_order_header h LEFT JOIN supplier s ON s.supplier_id = h.supplier_id;
CREATE VIEW v_getSaleOrderDetailList2 AS SELECT sod.sale_order_id, sod.sale_order_detail_id, soh.reference_order_number, sod.product_id, p.seller_sku, p.product_name, s.supplier_name, sod.quantity, soh.tracking_number,
  soh.mediation_status, c.customer_name, sod.date_add, p.cost_tax_exc, sod.unit_price_tax_exc AS sale_unit_price_tax_exc
  FROM sale_order_detail sod LEFT JOIN sale_order_header soh ON soh.sale_order_id = sod.sale_order_id LEFT JOIN product p ON p.product_id = sod.product_id
  LEFT JOIN supplier s ON s.supplier_id = p.supplier_id LEFT JOIN customer c ON c.customer_id = soh.customer_id;
CREATE VIEW v_getSaleOrderHeaderList AS SELECT soh.sale_order_id, soh.customer_id, c.customer_name, soh.sale_order_type_id, soh.sale_order_status_id, soh.reference_order_number, soh.date_add
  FROM sale_order_header soh LEFT JOIN customer c ON c.customer_id = soh.customer_id;
CREATE VIEW v_supplierinfo AS SELECT s.supplier_id, s.supplier_name, s.fiscalname, s.supplier_type_id, st.supplier_type_name, s.supplier_address1, s.supplier_address2, s.supplier_address3, s.supplier_zipcode,
  s.supplier_phone, s.contact_name, s.contact_phone, s.contact_email, s.active, s.date_created FROM supplier s LEFT JOIN supplier_type st ON st.supplier_type_id = s.supplier_type_id;
CREATE VIEW mu_v_bitacoraventas_light AS SELECT soh.count_items, sod.sale_order_id, sos.status_name, soh.shipping_status AS ml_shipping_status, soh.reference_order_number, sod.product_id, p.seller_sku, p.product_name,
  s.supplier_name, p.supplier_id, sod.quantity, sod.flag AS purchase_order_id,
  (SELECT y.status_name FROM purchase_order_detail x JOIN purchase_order_status y ON y.purchase_order_status_id = x.purchase_order_status_id WHERE x.purchase_order_id = sod.flag AND x.product_id = sod.product_id LIMIT 1) AS purchase_line_status_id,
  u.user_name, sod.date_add, soh.customer_id, c.customer_name, IFNULL(NULLIF(soh.shipment_provider, ''), cr.carrier_name) AS carrier_name, soh.tracking_number, sod.sale_order_detail_id, w.warehouse_id, w.warehouse_name,
  soh.shipping_recipient, soh.shipping_id_number, p.codebar, p.cost_tax_exc, sod.product_avg_cost,
  (SELECT x.unit_cost_tax_exc FROM purchase_order_detail x WHERE x.product_id = sod.product_id AND x.reception_date IS NOT NULL ORDER BY x.reception_date DESC LIMIT 1) AS unit_cost_tax_exc_last_rec,
  (SELECT x.unit_cost_tax_exc FROM purchase_order_detail x WHERE x.purchase_order_id = sod.flag AND x.product_id = sod.product_id LIMIT 1) AS purchase_unit_cost_tax_exc,
  (SELECT x.discount FROM purchase_order_detail x WHERE x.purchase_order_id = sod.flag AND x.product_id = sod.product_id LIMIT 1) AS purchase_unit_cost_discount,
  p.is_kit, sod.sale_order_status_id, soh.sale_order_type_id, sot.order_sale_name AS sale_order_type_name, sod.unit_price_tax_inc, soh.total_price_tax_inc, soh.mediation_status, soh.multiguia_flag
  FROM sale_order_detail sod LEFT JOIN sale_order_header soh ON soh.sale_order_id = sod.sale_order_id LEFT JOIN sale_order_status sos ON sos.sale_order_status_id = sod.sale_order_status_id
  LEFT JOIN product p ON p.product_id = sod.product_id LEFT JOIN supplier s ON s.supplier_id = p.supplier_id LEFT JOIN user u ON u.user_id = soh.user_id LEFT JOIN customer c ON c.customer_id = soh.customer_id
  LEFT JOIN carrier cr ON cr.carrier_id = soh.carrier_id LEFT JOIN sale_order_type sot ON sot.sale_order_type_id = soh.sale_order_type_id
  LEFT JOIN location l ON l.location_id = soh.warehouse_id LEFT JOIN warehouse w ON w.warehouse_id = l.warehouse_id;
