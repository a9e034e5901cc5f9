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
-- stock
CREATE TABLE deposito (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), descripcion VARCHAR(255), sector_id INT, nro_deposito VARCHAR(255));
CREATE TABLE sector (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), tipo VARCHAR(255), sucursal_id INT);
CREATE TABLE movimiento_estado (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), efecto VARCHAR(255));
CREATE TABLE tipo_producto_calculo (id INT AUTO_INCREMENT PRIMARY KEY, tipo VARCHAR(255), descripcion VARCHAR(255), orden INT);
CREATE TABLE movimiento (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, movimiento_estado_id INT, estado VARCHAR(255), producto_stk_id INT, deposito_id INT, usuario_id INT, factura_id INT, prefactura_id INT, remito_id INT, orden_linea_id INT, propio TINYINT(1), KEY (producto_stk_id, fechahora), KEY (remito_id));
CREATE TABLE producto_stk (id INT AUTO_INCREMENT PRIMARY KEY, producto_id INT, descripcion VARCHAR(255), marca_id INT, cod_bar VARCHAR(255), cod_bar_proveedor VARCHAR(255), detalles VARCHAR(255), stockminimo INT, garantia INT, rubro_id INT, proveedor_id INT, precio DECIMAL(18,4), costo DECIMAL(18,4), utilidad DECIMAL(18,4), vendido TINYINT(1), cantidad INT, fecha_hora DATETIME, KEY (producto_id));
CREATE TABLE producto (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), marca_id INT, cod_bar VARCHAR(255), cod_bar_proveedor VARCHAR(255), detalles VARCHAR(255), stockminimo INT, garantia INT, rubro_id INT, padre_producto_id INT, proveedor_id INT, es_producto_stk TINYINT(1), es_combo TINYINT(1), baja DATETIME);
CREATE TABLE producto_calculo (id INT AUTO_INCREMENT PRIMARY KEY, producto_id INT, tipo_producto_calculo_id INT, importe DECIMAL(18,4), empresa_id INT, moneda_id INT, fechahora DATETIME, KEY (producto_id));
CREATE TABLE producto_calculo_historico (id INT AUTO_INCREMENT PRIMARY KEY, producto_id INT, tipo_producto_calculo_id INT, importe DECIMAL(18,4), empresa_id INT, moneda_id INT, fechahora DATETIME);
CREATE TABLE producto_cantidad (id INT AUTO_INCREMENT PRIMARY KEY, producto_id INT, deposito_id INT, cantidad DECIMAL(18,4));
CREATE TABLE movimiento_cantidad (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, movimiento_estado_id INT, producto_id INT, deposito_id INT, cantidad DECIMAL(18,4), usuario_id INT);
CREATE TABLE movimiento_comprobante (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, movimiento_estado_id INT, pago_tarjeta_id INT, proceso_id INT, sucursal_id INT, usuario_id INT);
CREATE TABLE error_stock (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255));
CREATE TABLE promocion (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), desde DATETIME, hasta DATETIME, empresa_id INT, cliente_categoria_id INT);
CREATE TABLE promocion_linea (id INT AUTO_INCREMENT PRIMARY KEY, promocion_id INT, producto_id INT, rubro_id INT, entidad_id INT, descripcion VARCHAR(255), tipo VARCHAR(255), descuento DECIMAL(18,4), tope DECIMAL(18,4), acumulativo TINYINT(1), autorizar TINYINT(1), orden INT, KEY (producto_id));
CREATE TABLE rubro (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255), rubro_padre_id INT);
CREATE TABLE marca (id INT AUTO_INCREMENT PRIMARY KEY, descripcion VARCHAR(255));
CREATE TABLE material (id INT AUTO_INCREMENT PRIMARY KEY, material VARCHAR(255), costo DECIMAL(18,4), moneda_id INT);
CREATE TABLE material_utilidad (id INT AUTO_INCREMENT PRIMARY KEY, material_id INT, desde DECIMAL(18,4), hasta DECIMAL(18,4), utilidad DECIMAL(18,4));
CREATE TABLE costo_material (id INT AUTO_INCREMENT PRIMARY KEY, producto_stk_id INT, material_id INT, cantidad DECIMAL(18,4), costo DECIMAL(18,4));
CREATE TABLE propiedad (id INT AUTO_INCREMENT PRIMARY KEY, rubro_id INT, nombre VARCHAR(255), tipo VARCHAR(255), pertenece VARCHAR(255), codifica TINYINT(1), orden INT);
CREATE TABLE propiedad_valor (id INT AUTO_INCREMENT PRIMARY KEY, propiedad_id INT, nombre VARCHAR(255), codigo VARCHAR(255));
CREATE TABLE propiedad_producto (id INT AUTO_INCREMENT PRIMARY KEY, producto_id INT, propiedad_valor_id INT, valor VARCHAR(255));
CREATE TABLE propiedad_producto_stk (id INT AUTO_INCREMENT PRIMARY KEY, producto_stk_id INT, propiedad_id INT, valor VARCHAR(255), fecha_hora DATETIME);
CREATE TABLE remito (id INT AUTO_INCREMENT PRIMARY KEY, num_remito VARCHAR(255), fechahora DATETIME, entregado DATETIME, anulado TINYINT(1), usuario_id INT, observaciones VARCHAR(255), sucursal_origen_id INT, sucursal_destino_id INT, entidad_origen_id INT, entidad_destino_id INT, cliente_sucursal_id INT, factura_id INT, pto_vta_id INT);
CREATE TABLE remito_linea (id INT AUTO_INCREMENT PRIMARY KEY, remito_id INT, producto_stk_id INT, producto_id INT, deposito_origen_id INT, deposito_destino_id INT, cantidad DECIMAL(18,4), descripcion VARCHAR(255), factura_linea_id INT, KEY (remito_id));
CREATE TABLE inventario (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, sucursal_id INT, tipo VARCHAR(255));
CREATE TABLE inventario_deposito (id INT AUTO_INCREMENT PRIMARY KEY, inventario_id INT, deposito_id INT, usuario_id INT, controlado DATETIME, registrado INT);
CREATE TABLE inventario_deposito_producto (id INT AUTO_INCREMENT PRIMARY KEY, inventario_id INT, deposito_id INT, producto_id INT, sistema INT, fisico INT);
CREATE TABLE inventario_diferencia (id INT AUTO_INCREMENT PRIMARY KEY, inventario_id INT, deposito_id INT, producto_id INT, error_stock_id INT, usuario_diferencia_id INT, usuario_correccion_id INT, fechahora DATETIME, situacion VARCHAR(255), solucion VARCHAR(255));
CREATE TABLE hoja_ruta (id INT AUTO_INCREMENT PRIMARY KEY, nro INT, fechahora DATETIME, fecha_entrega DATETIME, despachada DATETIME, liquidada DATETIME, sucursal_id INT, usuario_id INT, vehiculo VARCHAR(255), chofer VARCHAR(255));
CREATE TABLE hoja_ruta_comprobante (id INT AUTO_INCREMENT PRIMARY KEY, hoja_ruta_id INT, remito_id INT);
CREATE TABLE pedido (id INT AUTO_INCREMENT PRIMARY KEY, fechahora DATETIME, sucursal_origen_id INT, sucursal_destino_id INT, usuario_id INT, estado VARCHAR(255), observaciones VARCHAR(255));
CREATE TABLE orden_produccion (id INT AUTO_INCREMENT PRIMARY KEY);
-- The units in stock now: a unit is in the deposit of its latest ingreso when no egreso or ingreso came after it.
CREATE VIEW stock_actual AS SELECT m.producto_stk_id, m.deposito_id, m.id AS movimiento_id FROM movimiento m JOIN movimiento_estado e ON e.id=m.movimiento_estado_id WHERE e.efecto='INGRESO' AND NOT EXISTS (SELECT 1 FROM movimiento m2 JOIN movimiento_estado e2 ON e2.id=m2.movimiento_estado_id WHERE m2.producto_stk_id=m.producto_stk_id AND e2.efecto IN ('INGRESO','EGRESO') AND (m2.fechahora>m.fechahora OR (m2.fechahora=m.fechahora AND m2.id>m.id)));
