-- Rows the program needs to run, loaded after schema.sql: the actions the forms list, the m_configuration keys the
-- code reads (URLs point at the local stand-in server), and the catalogue rows whose ids the code compares by number.
SET NAMES utf8mb4;

INSERT INTO merchant_action (action_name, action_active, action_form, action_order) VALUES
('ActualizarInfoML', 1, 'BitacoraVentasBalance', 1),
('ImprimirGuia', 1, 'WarehouseDeliveryOrderListbyWarehouse', 1), ('ReImprimeGuia', 1, 'WarehouseDeliveryOrderListbyWarehouse', 2),
('DescargarGuia', 1, 'WarehouseDeliveryOrderListbyWarehouse', 3), ('-------', 1, 'WarehouseDeliveryOrderListbyWarehouse', 4),
('EstatusPaqueteria', 1, 'WarehouseDeliveryOrderListbyWarehouse', 5), ('Entregado', 1, 'WarehouseDeliveryOrderListbyWarehouse', 6),
('Embarcado', 1, 'WarehouseDeliveryOrderListbyWarehouse', 7),
('Pendiente', 1, 'WarehouseDeliveryOrderList', 1), ('Surtido', 1, 'WarehouseDeliveryOrderList', 2), ('-------', 1, 'WarehouseDeliveryOrderList', 3),
('Dropshipping', 1, 'WarehouseDeliveryOrderList', 4), ('ReenvioDrop', 1, 'WarehouseDeliveryOrderList', 5), ('DropBrilanex-CrearOC', 1, 'WarehouseDeliveryOrderList', 6),
('DropBrilanex-Reenvio', 1, 'WarehouseDeliveryOrderList', 7), ('-------', 1, 'WarehouseDeliveryOrderList', 8), ('Garantia', 1, 'WarehouseDeliveryOrderList', 9),
('DescargarGuia', 1, 'WarehouseDeliveryOrderList', 10), ('-------', 1, 'WarehouseDeliveryOrderList', 11), ('CrearOC', 1, 'WarehouseDeliveryOrderList', 12),
('-------', 1, 'WarehouseDeliveryOrderList', 13), ('Cancelar', 1, 'WarehouseDeliveryOrderList', 14), ('Entregado', 1, 'WarehouseDeliveryOrderList', 15),
('Enviado', 1, 'WarehouseDeliveryOrderList', 16), ('ActualizaEstatusMkp', 1, 'WarehouseDeliveryOrderList', 17), ('-------', 1, 'WarehouseDeliveryOrderList', 18),
('Asignar ==> ALMEX', 1, 'WarehouseDeliveryOrderList', 19), ('Asignar ==> VALLEJO', 1, 'WarehouseDeliveryOrderList', 20), ('Asignar ==> SEVILLA', 1, 'WarehouseDeliveryOrderList', 21);

INSERT INTO m_configuration (name, value) VALUES
('ENDPOINT_99MINUTOS', 'http://127.0.0.1:5080/99minutos/'), ('ENDPOINT_99MINUTOS_APIKEY', 'local-99minutos-key'),
('ENDPOINT_ALMEX', 'http://127.0.0.1:5080/almex/'), ('ENDPOINT_CTIGROUP', 'http://127.0.0.1:5080/ctigroup/'),
('ENDPOINT_EK_ORDERS', 'http://127.0.0.1:5080/elektra/orders/'),
('ENDPOINT_ESTAFETACONSULTAENVIOS', 'http://127.0.0.1:5080/estafeta/consultaenvios/'),
('ENDPOINT_ESTAFETACREATELABEL', 'http://127.0.0.1:5080/estafeta/createlabel/'),
('ENDPOINT_ESTAFETARATESERVICE', 'http://127.0.0.1:5080/estafeta/rateservice/'),
('ENDPOINT_FEDEXCREATELABEL', 'http://127.0.0.1:5080/fedex/createlabel/'),
('ENDPOINT_FEDEXGETSHIPPINGSTATUS', 'http://127.0.0.1:5080/fedex/shippingstatus/'),
('ENDPOINT_FEDEXRATESERVICE', 'http://127.0.0.1:5080/fedex/rateservice/'), ('ENDPOINT_FEDEXURLLABEL', 'http://127.0.0.1:5080/fedex/label/'),
('ENDPOINT_HANDULABEL', 'http://127.0.0.1:5080/handu/label/'), ('ENDPOINT_HANDU_NAL_LABEL', 'http://127.0.0.1:5080/handu/nal-label/'),
('ENDPOINT_HANDU_USER', 'merchant'), ('ENDPOINT_HANDU_PASS', 'merchant'),
('ENDPOINT_LN_GETLABEL', 'http://127.0.0.1:5080/linio/getlabel/'),
('ENDPOINT_MKZ_BARCODEGEN', 'http://127.0.0.1:5080/barcode/'), ('ENDPOINT_MKZ_BARCODEFOLDER', 'http://127.0.0.1:5080/barcode/files/'),
('ENDPOINT_NAVIPLASTIC', 'http://127.0.0.1:5080/naviplastic/'), ('ENDPOINT_ONESTMIKELS', 'http://127.0.0.1:5080/onestmikels/'),
('ENDPOINT_SKYDROPLABEL', 'http://127.0.0.1:5080/skydrop/label/'),
('ENDPOINT_SKYDROPSHIPMENTS', 'http://127.0.0.1:5080/skydrop/shipments/'), ('ENDPOINT_IENVIOS', 'http://127.0.0.1:5080/ienvios/'),
('ENDPOINT_WM_CONFIRMSHIPPING', 'http://127.0.0.1:5080/walmart/confirmshipping/'), ('ENDPOINT_WM_GETLABEL', 'http://127.0.0.1:5080/walmart/getlabel/'),
('ENDPOINT_WM_PANGEA_GETLABEL', 'http://127.0.0.1:5080/walmart/pangea/getlabel/'),
('ENDPOINT_EK_TOKEN', 'http://127.0.0.1:5080/elektra/oauth/token'), ('ENDPOINT_LN_ORDERS', 'http://127.0.0.1:5080/linio/orders/'),
('ENDPOINT_WM_TOKEN', 'http://127.0.0.1:5080/walmart/token'), ('ENDPOINT_WM_ORDERS', 'http://127.0.0.1:5080/walmart/orders/'),
('MLM_ACCESS_TOKEN_MLCBT', 'local-mlcbt-token'),
('RedPack_ID', '1001'), ('RedPack_PIN', '1234'), ('RedPack_Cliente', '1001'),
('LABEL_PRINT_ML_FEDEX', 'LASER'), ('LABEL_PRINT_ML_ESTAFETA', 'LASER'), ('LABEL_PRINT_ML_PAQUETEXPRESS', 'LASER'), ('LABEL_PRINT_ML_HANDU', 'LASER'),
('LABEL_PRINT_ML_MelDistribucion', 'LASER'), ('LABEL_PRINT_ML_IENVIOS', 'LASER'), ('LABEL_PRINT_ML_99MIN', 'LASER'),
('LABEL_PRINT_LN_FEDEX', 'LASER'), ('LABEL_PRINT_LN_HANDU', 'LASER'), ('LABEL_PRINT_LN_99MINUTOS', 'LASER'),
('LABEL_PRINT_WM_FEDEX', 'LASER'), ('LABEL_PRINT_WM_PAQUETEXPRESS', 'LASER'), ('LABEL_PRINT_WM_HANDU', 'LASER'),
('LABEL_PRINT_EK_FEDEX', 'LASER'), ('LABEL_PRINT_EK_PAQUETEXPRESS', 'LASER'), ('LABEL_PRINT_EK_ESTAFETA', 'LASER'), ('LABEL_PRINT_EK_HANDU', 'LASER'),
('LABEL_PRINT_CS_FEDEX', 'LASER'), ('LABEL_PRINT_CS_ESTAFETA', 'LASER'), ('LABEL_PRINT_CS_PAQUETEXPRESS', 'LASER'), ('LABEL_PRINT_CS_DHL', 'LASER'),
('LABEL_PRINT_CS_HANDU', 'LASER'), ('LABEL_PRINT_LP_FEDEX', 'LASER'), ('LABEL_PRINT_LP_DHL', 'LASER'), ('LABEL_PRINT_CP_DHL', 'LASER'),
('LABEL_PRINT_OT_FEDEX', 'LASER'), ('LABEL_PRINT_OT_ESTAFETA', 'LASER'), ('LABEL_PRINT_OT_HANDU', 'LASER'),
('PRINT_RANGE_FEDEX', 'x-x'), ('PRINT_RANGE_ESTAFETA', 'x-x'), ('PRINT_RANGE_PAQUETE_EXPRESS', 'x-x'), ('PRINT_RANGE_MELI', 'x-x'), ('PRINT_RANGE_IENVIOS', 'x-x'),
('version1.0.0.0', 'Versión 1.0.0.0');

INSERT INTO sale_order_status (sale_order_status_id, status_name) VALUES (1, 'Nuevo'), (2, 'Empacado'), (3, 'Cancelado'), (6, 'Asignado'), (7, 'En ruta'), (11, 'Embarcado'), (12, 'Entregado');
INSERT INTO warranty_type (warranty_type_id, warranty_name) VALUES (1, 'Cambio'), (2, 'Reparacion'), (3, 'Devolucion');
INSERT INTO sale_order_type (sale_order_type_id, order_sale_name) VALUES (1, 'Venta canal'), (2, 'Venta directa');
INSERT INTO purchase_order_status (purchase_order_status_id, status_name) VALUES (1, 'Nueva'), (2, 'Recibida'), (4, 'Cancelada');
INSERT INTO purchase_cancel_type (cancel_type_id, cancel_type_name) VALUES (1, 'Error de captura'), (2, 'Sin existencia del proveedor');
INSERT INTO supplier_type (supplier_type_id, supplier_type_name) VALUES (1, 'Nacional'), (2, 'Extranjero');
INSERT INTO sale_order_payment_list (payment_id, payment_name) VALUES (1, 'Efectivo'), (2, 'Transferencia'), (3, 'Tarjeta de credito'), (4, 'Mercado Pago');
INSERT INTO move_type (move_type_id, move_type_name) VALUES (1, 'Compra'), (2, 'Transferencia'), (3, 'Venta'), (4, 'Ajuste');
INSERT INTO move_reason (reason_id, reason_description) VALUES (1, 'Conteo fisico'), (2, 'Merma'), (3, 'Error de captura');
INSERT INTO warehouse_type (warehouse_type_id, warehouse_type_name) VALUES (1, 'Almacen'), (2, 'Externo');
INSERT INTO location_type (location_type_id, location_type_name) VALUES (1, 'Almacen'), (3, 'Dropshipping'), (6, 'Almacen auxiliar');
INSERT INTO return_status (status_id, status_name) VALUES (1, 'Creada'), (2, 'Recibida');
INSERT INTO accounts_payable_status (accounts_payable_status_id, accounts_payable_status_name) VALUES (1, 'Pendiente'), (2, 'Pago parcial'), (3, 'Pagada');
INSERT INTO credit_note_type (credit_note_type_id, description) VALUES (1, 'Descuento'), (2, 'Devolucion de mercancia');
INSERT INTO payment_form (payment_form_id, payment_form_name) VALUES (1, 'Efectivo'), (2, 'Cheque'), (3, 'Transferencia');
INSERT INTO carrier (carrier_id, carrier_name, active) VALUES (1, 'Fedex', 1), (4, 'Otra', 1), (5, 'DHL', 1), (6, 'RedPack', 1), (8, 'UPS', 1), (20, 'HandU', 1);
INSERT INTO customer (customer_id, customer_name, grouptype, enable) VALUES (14, 'Groupon', 2, 1), (20, 'Facebook', 2, 1), (23, 'Linio', 2, 1), (27, 'Mercadolibre', 2, 1),
(53, 'Amazon', 2, 1), (80, 'Claroshop', 2, 1), (81, 'Walmart', 2, 1), (86, 'Mercadolibre 2', 2, 1), (87, 'Mercadolibre 3', 2, 1), (96, 'Elektra', 2, 1), (99, 'Rappi', 2, 1),
(100, 'LiverPool', 2, 1), (102, 'Coppel', 2, 1), (103, 'Sears', 2, 1), (104, 'Bodega Aurrera', 2, 1);
INSERT INTO m_configuration (name, value) VALUES ('ENDPOINT_SKYDROPTRACKING', 'http://127.0.0.1:5080/skydrop/tracking/');
INSERT INTO 99Minutos_deliveryType (DeliveryType_code, serviceType_status) VALUES ('sameDay', 1), ('nextDay', 1);
