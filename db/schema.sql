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
