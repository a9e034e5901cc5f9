-- The program's tables, in their plainest form: the entity classes of src/modEntities map a
-- class to its table and each lower-case property to a column of the same name.
SET NAMES utf8mb4;

CREATE TABLE adicional (id INT AUTO_INCREMENT PRIMARY KEY, tabla VARCHAR(64), registro_id INT, nombre VARCHAR(100), valor TEXT, KEY (tabla, registro_id));
CREATE TABLE empresa (id INT AUTO_INCREMENT PRIMARY KEY, razonsocial VARCHAR(200), cuit VARCHAR(20), marca VARCHAR(100), condicion_iva VARCHAR(50));
CREATE TABLE sucursal (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(100), nro INT, empresa_id INT, entidad_id INT);
CREATE TABLE usuario (id INT AUTO_INCREMENT PRIMARY KEY, usuario VARCHAR(50), nombre VARCHAR(100), apellido VARCHAR(100), entidad_id INT, superusuario TINYINT(1));
CREATE TABLE rol (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(100));
CREATE TABLE parametro (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(150), valor TEXT, descripcion TEXT, sucursal_id INT DEFAULT 0, acceso INT, categoria VARCHAR(100), KEY (nombre));
CREATE TABLE log (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, log TEXT, tabla VARCHAR(64), clave INT, log_categoria_id INT, usuario_id INT);
CREATE TABLE log_categoria (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(100));
-- tesoreria
CREATE TABLE cuenta (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), madre_id INT, moneda_id INT, acobrar INT, ingreso INT);
CREATE TABLE proceso (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), comprobante VARCHAR(255), fechahora DATETIME, fecha_operacion DATETIME, observacion TEXT, sucursal_id INT, usuario_id INT);
CREATE TABLE libro_diario (id INT AUTO_INCREMENT PRIMARY KEY, proceso_id INT, cuenta_id INT, entidad_id INT, sucursal_id INT, moneda_id INT, debe DECIMAL(18,4), haber DECIMAL(18,4), vencimiento DATETIME, comprobante VARCHAR(255), cuota INT, cuotas INT, conciliado TINYINT(1), reg_real INT, factura_origen_sub_id INT, KEY (entidad_id, cuenta_id, comprobante, cuota), KEY (proceso_id), KEY (cuenta_id, vencimiento));
CREATE TABLE recibo (id INT AUTO_INCREMENT PRIMARY KEY, nro_recibo VARCHAR(255), proceso_id INT, cliente_id INT, sucursal_id INT, usuario_id INT, pto_vta_id INT, fechahora DATETIME, tipo VARCHAR(255), tipo_recibo VARCHAR(255), conciliado TINYINT(1), observaciones TEXT, anulado TINYINT(1));
CREATE TABLE recibo_linea (id INT AUTO_INCREMENT PRIMARY KEY, recibo_id INT, cuenta_id INT, comprobante VARCHAR(255), cuota INT, vencimiento DATETIME, importe DECIMAL(18,4));
CREATE TABLE cheque (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, banco VARCHAR(255), nro_cheque VARCHAR(255), fecha_emision DATETIME, vencimiento DATETIME, importe DECIMAL(18,4), pertenece VARCHAR(255));
CREATE TABLE cheque_movimiento (id INT AUTO_INCREMENT PRIMARY KEY, cheque_id INT, movimiento_estado_id INT, sucursal_id INT, pago_id INT, pago_prov_id INT, libro_diario_id INT, fechahora DATETIME);
CREATE TABLE lote (id INT AUTO_INCREMENT PRIMARY KEY, nro_lote INT, fecha DATETIME, tarjeta_cobro_id INT, sucursal_id INT);
CREATE TABLE cuenta_digital (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, cuenta_id INT, fecha_alta DATETIME);
CREATE TABLE pago_digital (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, cuenta_digital_id INT, nro_cupon VARCHAR(255), importe_bruto DECIMAL(18,4), importe_comision DECIMAL(18,4), fecha_pago DATETIME, registrado TINYINT(1));
CREATE TABLE rendicion_proceso (id INT AUTO_INCREMENT PRIMARY KEY, factura_id INT, entidad_id INT, fecha_hora DATETIME, respuesta VARCHAR(255), fecha_rendicion DATETIME, cbu VARCHAR(255), nro_tarjeta VARCHAR(255), cuenta_id INT, importe DECIMAL(18,4), proceso_id INT);
CREATE TABLE comision (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), periodo VARCHAR(255), porcentaje DECIMAL(18,4));
CREATE TABLE comision_forma_pago (id INT AUTO_INCREMENT PRIMARY KEY, comision_id INT, forma_pago_id INT);
CREATE TABLE comision_producto (id INT AUTO_INCREMENT PRIMARY KEY, comision_id INT, producto_id INT);
CREATE TABLE gasto (id INT AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE gasto_tipo (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), pertenece VARCHAR(255), cuenta_id INT);
CREATE TABLE orden_pago (id INT AUTO_INCREMENT PRIMARY KEY, nro_orden VARCHAR(255), proveedor_id INT, fechahora DATETIME, sucursal_id INT, usuario_id INT, proceso_id INT, importe DECIMAL(18,4), liquidada TINYINT(1), proceso_liquidacion_id INT);
-- the card issuer's sheets that ClsRendiciones.CargarTablaMigracion reads with its own SQL
CREATE TABLE tarjetaclientes (id INT AUTO_INCREMENT PRIMARY KEY, DNI VARCHAR(255), Folio VARCHAR(255));
CREATE TABLE tarjetavisa (id INT AUTO_INCREMENT PRIMARY KEY, IDUSER VARCHAR(255), DatoOpcional INT, DatoOpcional2 INT, NroTarjeta VARCHAR(255), Importe DECIMAL(18,4), Aplicado VARCHAR(255), Observaciones VARCHAR(255));
-- ventas
CREATE TABLE factura (id INT AUTO_INCREMENT PRIMARY KEY, tipo_factura VARCHAR(255), tipo VARCHAR(255), nro_factura VARCHAR(255), fecha DATETIME, vencimiento DATETIME, entidad_id INT, sucursal_id INT, usuario_id INT, pto_vta_id INT, proceso_id INT, prefactura_id INT, comunicacion_linea_id INT, fiscal_lote_id INT, conciliado TINYINT(1), anulado TINYINT(1), observacion TEXT, ticket_proforma VARCHAR(255), fe_request TEXT, fe_response TEXT, KEY (entidad_id), KEY (nro_factura), KEY (proceso_id), KEY (prefactura_id));
CREATE TABLE factura_linea (id INT AUTO_INCREMENT PRIMARY KEY, factura_id INT, producto_id INT, producto_stk_id INT, servicio_id INT, orden_id INT, promocion_linea_id INT, prefactura_linea_id INT, gasto_tipo_id INT, combo_id INT, deposito_id INT, moneda_id INT, cantidad DECIMAL(18,4), precio DECIMAL(18,4), bonificacion DECIMAL(18,4), iva DECIMAL(18,4), interes DECIMAL(18,4), suntuario DECIMAL(18,4), cod_bar VARCHAR(255), descripcion VARCHAR(255), KEY (factura_id), KEY (producto_stk_id));
CREATE TABLE factura_impuesto (id INT AUTO_INCREMENT PRIMARY KEY, factura_id INT, nombre VARCHAR(255), alicuota DECIMAL(18,4), base_imponible DECIMAL(18,4), importe DECIMAL(18,4), KEY (factura_id));
CREATE TABLE fiscal_lote (id INT AUTO_INCREMENT PRIMARY KEY, usuario_id INT, sucursal_id INT, fechahora DATETIME, cerrado TINYINT(1));
CREATE TABLE forma_pago (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), tipo VARCHAR(255), aplicable VARCHAR(255), moneda_id INT, cuenta_id INT, orden INT, operacion_conciliada VARCHAR(255));
CREATE TABLE forma_pago_sucursal (id INT AUTO_INCREMENT PRIMARY KEY, forma_pago_id INT, sucursal_id INT, KEY (forma_pago_id));
CREATE TABLE moneda (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), simbolo VARCHAR(255), cotizacion DECIMAL(18,4));
CREATE TABLE pto_vta (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), nro INT, sucursal_id INT, conciliado TINYINT(1));
CREATE TABLE pago (id INT AUTO_INCREMENT PRIMARY KEY, factura_id INT, recibo_id INT, proceso_id INT, forma_pago_id INT, importe DECIMAL(18,4), anulado TINYINT(1), vuelto TINYINT(1), fechahora DATETIME, KEY (factura_id), KEY (recibo_id));
CREATE TABLE pago_tarjeta (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, pago_tarjeta_id INT, lote_id INT, lote INT, cupon INT, cuotas INT, fecha DATETIME, vencimiento DATETIME, conciliado TINYINT(1), controlado TINYINT(1), porcentaje_comercio DECIMAL(18,4), porcentaje_banco DECIMAL(18,4), porcentaje_tarjeta DECIMAL(18,4), tope_cliente DECIMAL(18,4), tarjeta_cobro_id INT, tarjeta_banco_id INT, tarjeta_promocion_id INT, KEY (pago_id), KEY (lote_id));
CREATE TABLE pago_ctacte (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, cuotas INT, interes DECIMAL(18,4), vencimiento DATETIME, comprobante VARCHAR(255), KEY (pago_id));
CREATE TABLE pago_cuenta (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, fechahora DATETIME, nro_referencia VARCHAR(255), KEY (pago_id));
CREATE TABLE pago_retencion (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, retencion_id INT, nro_retencion VARCHAR(255), importe_neto DECIMAL(18,4), KEY (pago_id));
CREATE TABLE retencion (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), cuenta_id INT);
CREATE TABLE billete (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, denominacion DECIMAL(18,4), numero VARCHAR(255), KEY (pago_id));
CREATE TABLE prepago_tarjeta (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, lote_id INT, lote INT, cupon INT, cuotas INT, fecha DATETIME, vencimiento DATETIME, conciliado TINYINT(1), controlado TINYINT(1), porcentaje_comercio DECIMAL(18,4), porcentaje_banco DECIMAL(18,4), porcentaje_tarjeta DECIMAL(18,4), tope_cliente DECIMAL(18,4), tarjeta_cobro_id INT, tarjeta_banco_id INT, tarjeta_promocion_id INT, KEY (pago_id));
CREATE TABLE prepago_ctacte (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, cuotas INT, interes DECIMAL(18,4), vencimiento DATETIME, KEY (pago_id));
CREATE TABLE precheque (id INT AUTO_INCREMENT PRIMARY KEY, pago_id INT, pago_prov_id INT, banco VARCHAR(255), nro_cheque VARCHAR(255), pertenece VARCHAR(255), fecha_emision DATETIME, vencimiento DATETIME, importe DECIMAL(18,4), KEY (pago_id));
CREATE TABLE prefactura (id INT AUTO_INCREMENT PRIMARY KEY, nro_prefactura VARCHAR(255), tipo_factura VARCHAR(255), fecha DATETIME, entidad_id INT, sucursal_id INT, usuario_id INT, usuario_registra_id INT, comunicacion_linea_id INT, factura_id INT, ticket_proforma VARCHAR(255), observaciones TEXT, baja TINYINT(1), anulada TINYINT(1), conciliado TINYINT(1), KEY (entidad_id));
CREATE TABLE prefactura_linea (id INT AUTO_INCREMENT PRIMARY KEY, prefactura_id INT, producto_id INT, producto_stk_id INT, servicio_id INT, orden_id INT, promocion_linea_id INT, deposito_id INT, orden_entrega_linea_id INT, cantidad DECIMAL(18,4), precio DECIMAL(18,4), bonificacion DECIMAL(18,4), iva DECIMAL(18,4), suntuario DECIMAL(18,4), cod_bar VARCHAR(255), descripcion VARCHAR(255), KEY (prefactura_id));
CREATE TABLE prefactura_pago (id INT AUTO_INCREMENT PRIMARY KEY, prefactura_id INT, forma_pago_id INT, importe DECIMAL(18,4), anulado TINYINT(1), KEY (prefactura_id));
CREATE TABLE prefactura_impuesto (id INT AUTO_INCREMENT PRIMARY KEY, prefactura_id INT, nombre VARCHAR(255), alicuota DECIMAL(18,4), base_imponible DECIMAL(18,4), importe DECIMAL(18,4), KEY (prefactura_id));
CREATE TABLE presupuesto (id INT AUTO_INCREMENT PRIMARY KEY, nro_presupuesto VARCHAR(255), fecha DATETIME, vencimiento DATETIME, entidad_id INT, sucursal_id INT, usuario_id INT, observaciones TEXT);
CREATE TABLE presupuesto_linea (id INT AUTO_INCREMENT PRIMARY KEY, presupuesto_id INT, producto_id INT, cantidad DECIMAL(18,4), precio DECIMAL(18,4), descuento DECIMAL(18,4), descripcion VARCHAR(255), KEY (presupuesto_id));
CREATE TABLE orden (id INT AUTO_INCREMENT PRIMARY KEY, nro_orden VARCHAR(255), fecha DATETIME, entidad_id INT, sucursal_id INT, recibo_id INT, facturada TINYINT(1), estado VARCHAR(255), observaciones TEXT);
CREATE TABLE orden_linea (id INT AUTO_INCREMENT PRIMARY KEY, orden_id INT, producto_id INT, comunicacion_linea_id INT, descripcion VARCHAR(255), cantidad DECIMAL(18,4), precio DECIMAL(18,4), KEY (orden_id));
CREATE TABLE orden_entrega (id INT AUTO_INCREMENT PRIMARY KEY, nro_orden VARCHAR(255), nro_factura VARCHAR(255), entidad_id INT, usuario_id INT, sucursal_id INT, fechahora DATETIME, fecha_entrega DATETIME, tipo VARCHAR(255), estado VARCHAR(255), cerrada TINYINT(1), anulada DATETIME, observaciones TEXT, KEY (entidad_id));
CREATE TABLE orden_entrega_linea (id INT AUTO_INCREMENT PRIMARY KEY, orden_entrega_id INT, factura_linea_id INT, producto_id INT, deposito_id INT, cantidad DECIMAL(18,4), cod_bar VARCHAR(255), descripcion VARCHAR(255), tipo_entrega VARCHAR(255), fecha_entrega DATETIME, anulada DATETIME, KEY (orden_entrega_id), KEY (factura_linea_id));
CREATE TABLE orden_entrega_retiro_linea (id INT AUTO_INCREMENT PRIMARY KEY, orden_entrega_linea_id INT, deposito_id INT, usuario_id INT, remito_id INT, cantidad DECIMAL(18,4), fechahora DATETIME, anulada DATETIME, KEY (orden_entrega_linea_id));
CREATE TABLE preorden_entrega_linea (id INT AUTO_INCREMENT PRIMARY KEY, prefactura_linea_id INT, producto_id INT, deposito_id INT, cantidad DECIMAL(18,4), cod_bar VARCHAR(255), descripcion VARCHAR(255), tipo_entrega VARCHAR(255), KEY (prefactura_linea_id));
CREATE TABLE servicio (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), detalle TEXT, tipo VARCHAR(255), importe DECIMAL(18,4), iva DECIMAL(18,4), cuenta_id INT, observacion TEXT, conciliado TINYINT(1), activo TINYINT(1));
CREATE TABLE planes_financiacion (id INT AUTO_INCREMENT PRIMARY KEY, empresa_id INT, nombre VARCHAR(255), cuota INT, interes DECIMAL(18,4));
CREATE TABLE contrato (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, producto_id INT, nro_contrato VARCHAR(255), descripcion VARCHAR(255), fecha_inicio DATETIME, fecha_fin DATETIME, importe_mensual DECIMAL(18,4), baja TINYINT(1), observaciones TEXT, KEY (entidad_id));
CREATE TABLE cred_deb (id INT AUTO_INCREMENT PRIMARY KEY, factura_linea_id INT, cred_deb_linea_id INT, observaciones TEXT, KEY (factura_linea_id), KEY (cred_deb_linea_id));
