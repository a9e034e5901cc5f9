-- The rows that the start and the screens need to run.
SET NAMES utf8mb4;

INSERT INTO empresa (id, razonsocial, cuit, marca, condicion_iva) VALUES (1, 'Distribuidora del Norte S.A.', '30-71234567-9', 'DISNOR', 'RESPONSABLE INSCRIPTO');
INSERT INTO sucursal (id, nombre, nro, empresa_id, entidad_id) VALUES (1, 'Casa Central', 1, 1, 0);
INSERT INTO rol (id, nombre) VALUES (1, 'ADMINISTRADOR');
INSERT INTO usuario (id, usuario, nombre, apellido, entidad_id, superusuario) VALUES (1, 'admin', 'Ana', 'Gómez', 0, 1);
-- ventas
-- Currencies, payment forms (the adicional "comprobante" says on which voucher each is
-- offered), points of sale (the invoice screen finds its point of sale by the name
-- "TIPO_FACTURA=<letter>"), services, financing plans and the sales parametros.
INSERT INTO moneda (id, nombre, simbolo, cotizacion) VALUES (1, 'PESO', '$', 1), (2, 'DOLAR', 'U$S', 1000);
INSERT IGNORE INTO cuenta (id, descripcion, madre_id, moneda_id, acobrar, ingreso) VALUES
 (11190001, 'CONVERSION DE MONEDA', 11110000, 1, 0, 0),
 (41100004, 'INTERESES POR FINANCIACION', 41000000, 1, 0, 0);
INSERT INTO forma_pago (id, nombre, tipo, aplicable, moneda_id, cuenta_id, orden, operacion_conciliada) VALUES
 (1, 'EFECTIVO', 'EFECTIVO', 'CLIENTE', 1, 11110001, 1, ''),
 (2, 'CUENTA CORRIENTE', 'CTA CTE', 'CLIENTE', 1, 11410004, 2, ''),
 (3, 'TARJETA', 'TARJETA', 'CLIENTE', 1, 11140001, 3, 'SI'),
 (4, 'CHEQUE', 'CHEQUE TERCERO', 'CLIENTE', 1, 11130001, 4, ''),
 (5, 'DOLARES', 'EFECTIVO', 'CLIENTE', 2, 11110002, 5, ''),
 (6, 'MERCADOPAGO QR', 'MERCADOPAGO QR', 'CLIENTE', 1, 11120001, 6, 'SI'),
 (7, 'PAGOTIC', 'PAGOTIC', 'CLIENTE', 1, 11120001, 7, 'SI'),
 (8, 'ANTICIPO', 'ANTICIPO', 'CLIENTE', 1, 21410001, 8, ''),
 (9, 'ANTICIPO PROVEEDOR', 'ANTICIPO', 'PROVEEDOR', 1, 11510001, 9, ''),
 (10, 'CONVENIO NARANJA', 'CTA CTE', 'CLIENTE', 1, 11410029, 10, ''),
 (11, 'EFECTIVO', 'EFECTIVO', 'CLIENTE', 1, 11110001, 1, ''),
 (12, 'CUENTA CORRIENTE', 'CTA CTE', 'CLIENTE', 1, 11410004, 2, ''),
 (13, 'CUENTA CORRIENTE', 'CTA CTE', 'CLIENTE', 1, 11410004, 2, '');
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (1, 1), (2, 1), (3, 1), (4, 1), (5, 1), (6, 1), (7, 1), (8, 1), (9, 1), (10, 1), (11, 1), (12, 1), (13, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES
 ('forma_pago', 1, 'comprobante', 'FACTURA'), ('forma_pago', 2, 'comprobante', 'FACTURA'), ('forma_pago', 3, 'comprobante', 'FACTURA'),
 ('forma_pago', 4, 'comprobante', 'FACTURA'), ('forma_pago', 5, 'comprobante', 'FACTURA'), ('forma_pago', 6, 'comprobante', 'FACTURA'),
 ('forma_pago', 7, 'comprobante', 'FACTURA'), ('forma_pago', 8, 'comprobante', 'FACTURA'), ('forma_pago', 10, 'comprobante', 'FACTURA'),
 ('forma_pago', 10, 'nro_tarjeta', 'SI'), ('forma_pago', 11, 'comprobante', 'NOTA DE CREDITO'), ('forma_pago', 12, 'comprobante', 'NOTA DE CREDITO'),
 ('forma_pago', 13, 'comprobante', 'NOTA DE DEBITO');
INSERT INTO pto_vta (id, nombre, nro, sucursal_id, conciliado) VALUES
 (1, 'Casa Central', 1, 1, 1), (2, 'TIPO_FACTURA=A', 1, 1, 1), (3, 'TIPO_FACTURA=B', 1, 1, 1), (4, 'TIPO_FACTURA=C', 1, 1, 1),
 (5, 'Casa Central Prueba', 2001, 1, 0), (6, 'Factura Electrónica', 5, 1, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES
 ('pto_vta', 1, 'TIPO_FACTURA', 'FC'), ('pto_vta', 1, 'REMITO', '1'), ('pto_vta', 5, 'TIPO_FACTURA', 'FC'), ('pto_vta', 6, 'TIPO_FACTURA', 'E');
INSERT INTO servicio (id, descripcion, detalle, tipo, importe, iva, cuenta_id, observacion, conciliado, activo) VALUES
 (1, 'AJUSTE DE SALDO', 'Diferencia entre la financiación y los productos', 'AJUSTE', 0, 21, 41100003, '', 1, 1),
 (2, 'REFINANCIACION', 'Refinanciación de cuotas', 'REFINANCIACION', 0, 0, 41100003, '', 1, 1),
 (3, 'SEÑA', 'Seña a cuenta de una compra', 'SENA', 0, 0, 21410001, '', 1, 1),
 (4, 'FLETE', 'Envío a domicilio', '', 1500, 21, 41100003, '', 1, 1),
 (5, 'INSTALACION', 'Instalación en domicilio', '', 5000, 21, 41100003, '', 1, 1),
 (9, 'REDONDEO', 'Ajuste por redondeo', 'AJUSTE', 0, 0, 41100003, '', 1, 1);
INSERT INTO planes_financiacion (empresa_id, nombre, cuota, interes) VALUES (1, '1 CUOTA', 1, 0), (1, '3 CUOTAS', 3, 10), (1, '6 CUOTAS', 6, 20), (1, '12 CUOTAS', 12, 45);
INSERT INTO contrato (entidad_id, producto_id, nro_contrato, descripcion, fecha_inicio, fecha_fin, importe_mensual, baja, observaciones) VALUES
 (1001, 0, 'CT-0001', 'Plataforma de compras online', '2024-01-01', NULL, 2500, 0, '');
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES
 ('CUENTA VENTAS', '41100003', 'Cuenta contable (id de cuenta) para los asientos de venta', 0, 1, 'CONTABLE'),
 ('CUENTA IVA VENTAS', '21310001', 'Cuenta contable (id de cuenta) para los asientos de venta', 0, 1, 'CONTABLE'),
 ('CUENTA INTERESES VENTAS', '41100004', 'Cuenta contable (id de cuenta) para los asientos de venta', 0, 1, 'CONTABLE'),
 ('CUENTA CAMBIO MONEDA', '11190001', 'Cuenta contable (id de cuenta) para los asientos de venta', 0, 1, 'CONTABLE'),
 ('SERVICIO SENA', '3', 'Servicio de las señas (anticipos) de clientes', 0, 0, 'VENTA'),
 ('SERVICIO_SALDO_VARIABLE_DIFERENCIA', '1', 'Servicio del ajuste cuando la financiación no coincide con el importe de los productos', 0, 0, 'VENTA'),
 ('SERVICIO_REDONDEO', '9', 'Servicio ajuste por redondeo', 0, 0, 'VENTA'),
 ('MESES LIMITE PARA COMPROBANTE', '1', 'Meses hacia atrás que se aceptan en la fecha de un comprobante', 0, 0, 'VENTA'),
 ('USA RETIRO POSTERIOR', '1', 'Para habilitar la opción de Retiro Posterior en una FC', 0, 0, 'VENTA'),
 ('ACEPTA MAS DE UNA FORMA DE PAGO', 'SI', 'Especifica si al momento de facturar el cliente se reciben mas de una forma de pago', 0, 0, 'VENTA'),
 ('URL_API', 'http://127.0.0.1:8085/ws_siut/1.0/rest/', 'Path de la api del SIUT', 0, 1, 'SISTEMA'),
 ('USUARIO_API', 'api_belvitix', 'Usuario de la api definido en el servidor en servidor_usuarios.ini', 0, 1, 'SISTEMA'),
 ('CLAVE_API', 'api-belvitix', 'Clave de la api definido en el servidor en servidor_usuarios.ini', 0, 1, 'SISTEMA'),
 ('USUARIO_SIUT', 'belvitix', 'Nombre de usuario del Siut', 0, 0, 'SISTEMA'),
 ('CLAVE_SIUT', 'siut-belvitix', 'Clave del usuario del Siut', 0, 0, 'SISTEMA');
INSERT INTO tarjeta (id, nombre, cuenta_id) VALUES (1, 'VISA', 11140001), (2, 'MASTERCARD', 11140001), (3, 'NARANJA', 11210029);
INSERT INTO tarjeta_cobro (id, nombre, tarjeta_id) VALUES (1, 'POSNET VISA', 1), (2, 'POSNET MASTERCARD', 2), (3, 'NARANJA', 3);
