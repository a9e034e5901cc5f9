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
-- shared
-- A user's password (clave: hex SHA-256) and whether it is active; a branch's locality and icon.
ALTER TABLE usuario ADD COLUMN clave VARCHAR(64), ADD COLUMN activo TINYINT(1) DEFAULT 1;
ALTER TABLE sucursal ADD COLUMN localidad_id INT, ADD COLUMN pic_icon LONGBLOB;
CREATE TABLE usuario_rol (id INT AUTO_INCREMENT PRIMARY KEY, usuario_id INT, rol_id INT, KEY (usuario_id));
CREATE TABLE permiso (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(150), descripcion TEXT, KEY (nombre));
CREATE TABLE rol_permiso (id INT AUTO_INCREMENT PRIMARY KEY, rol_id INT, permiso_id INT, KEY (rol_id));
CREATE TABLE usuario_autorizado (id INT AUTO_INCREMENT PRIMARY KEY, usuario_id INT, autorizado_id INT, permiso_id INT, fechahora DATETIME, observacion TEXT);
CREATE TABLE usuario_sucursal (id INT AUTO_INCREMENT PRIMARY KEY, usuario_id INT, sucursal_id INT);
CREATE TABLE deposito_entidad (id INT AUTO_INCREMENT PRIMARY KEY, deposito_id INT, entidad_id INT, permiso INT, KEY (entidad_id));
CREATE TABLE enumerado (id INT AUTO_INCREMENT PRIMARY KEY, lista VARCHAR(100), valor VARCHAR(255), orden INT, KEY (lista));
CREATE TABLE impuesto (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(100), tipo VARCHAR(50), valor DECIMAL(18,4), cuenta_acobrar INT);

-- clientes
CREATE TABLE entidad (id INT AUTO_INCREMENT PRIMARY KEY, apellido VARCHAR(255), nombre VARCHAR(255), cuil VARCHAR(255), tipo_documento VARCHAR(255), nro_documento BIGINT, sexo VARCHAR(255), estado_civil VARCHAR(255), fecha_nacimiento DATETIME, domicilio VARCHAR(255), localidad_id INT, mail VARCHAR(255), iva VARCHAR(255), observacion TEXT, foto LONGBLOB, baja TINYINT(1), KEY (localidad_id));
CREATE TABLE cliente (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, legajo INT, cupo DECIMAL(18,4), fecha_casamiento DATETIME, tieneanio TINYINT(1), fecha_bloqueo DATETIME, exdomicilio VARCHAR(255), domicilio_laboral VARCHAR(255), sucursal_id INT, profesion_id INT, ocupacion_id INT, usuario_id INT, tienemail TINYINT(1), tienetelefono TINYINT(1), estado_id INT, fecha_actualizacion DATETIME, KEY (entidad_id), KEY (sucursal_id), KEY (profesion_id), KEY (ocupacion_id));
CREATE TABLE proveedor (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, razon_social VARCHAR(255), legajo VARCHAR(255), codigo VARCHAR(255), KEY (entidad_id));
CREATE TABLE telefono (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, tipo VARCHAR(255), cod_area VARCHAR(255), numero VARCHAR(255), observaciones TEXT, horario_manana VARCHAR(255), horario_tarde VARCHAR(255), KEY (entidad_id));
CREATE TABLE mail (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, email VARCHAR(255), tipo VARCHAR(255), observaciones TEXT, KEY (entidad_id));
CREATE TABLE foto (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, producto_id INT, foto LONGBLOB, observacion TEXT, fecha DATETIME, KEY (entidad_id), KEY (producto_id));
CREATE TABLE relacion (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id_Origen INT, entidad_id_Destino INT, relacion VARCHAR(255), observaciones TEXT, KEY (entidad_id_Origen), KEY (entidad_id_Destino));
CREATE TABLE entidad_cuenta (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, cbu VARCHAR(255), cuit VARCHAR(255), titular VARCHAR(255), tipo VARCHAR(255), descripcion TEXT, KEY (entidad_id));
CREATE TABLE caracteristica (id INT AUTO_INCREMENT PRIMARY KEY, tipo VARCHAR(255), descripcion TEXT, padre_id INT, baja TINYINT(1), KEY (padre_id));
CREATE TABLE entidad_caracteristica (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, caracteristica_id INT, observacion TEXT, KEY (entidad_id), KEY (caracteristica_id));
CREATE TABLE dato_crediticio (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, domicilio_propiedad VARCHAR(255), estado_propiedad VARCHAR(255), pago_propiedad VARCHAR(255), habita_desde DATETIME, fecha_fin DATETIME, propietario VARCHAR(255), lugar_trabajo VARCHAR(255), relacion_laboral VARCHAR(255), fecha_ingreso DATETIME, jubilado_caja VARCHAR(255), nro_beneficiario VARCHAR(255), ingresos DECIMAL(18,4), ingresos_demostrables DECIMAL(18,4), otros_ingresos DECIMAL(18,4), observaciones TEXT, referenciascomerciales TEXT, KEY (entidad_id));
CREATE TABLE cliente_categoria (id INT AUTO_INCREMENT PRIMARY KEY, categoria VARCHAR(255), descripcion TEXT, padre_id INT, KEY (padre_id));
CREATE TABLE cliente_cliente_cat (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, cliente_categoria_id INT, KEY (entidad_id), KEY (cliente_categoria_id));
CREATE TABLE hobbie (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), fecha_celebracion VARCHAR(255));
CREATE TABLE cliente_hobbie (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, hobbie_id INT, KEY (entidad_id), KEY (hobbie_id));
CREATE TABLE cliente_intolerancias (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, producto_id INT, KEY (entidad_id), KEY (producto_id));
CREATE TABLE cliente_nutricional (id INT AUTO_INCREMENT PRIMARY KEY, cliente_nutricional_id INT, peso DECIMAL(18,4), estatura DECIMAL(18,4), imc DECIMAL(18,4), observaciones TEXT, KEY (cliente_nutricional_id));
CREATE TABLE cliente_sucursal (id INT AUTO_INCREMENT PRIMARY KEY, cliente_id INT, nombre VARCHAR(255), domicilio VARCHAR(255), localidad_id INT, zona_id INT, punto_id INT, baja TINYINT(1), fecha_baja DATETIME, KEY (cliente_id), KEY (localidad_id), KEY (zona_id), KEY (punto_id));
CREATE TABLE punto (id INT AUTO_INCREMENT PRIMARY KEY, latitud DOUBLE, longitud DOUBLE, descripcion TEXT);
CREATE TABLE zona (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), sucursal_id INT, KEY (sucursal_id));
CREATE TABLE fuente (id INT AUTO_INCREMENT PRIMARY KEY, tipo VARCHAR(255), nombre VARCHAR(255));
CREATE TABLE motivacion (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, fuente_id INT, fecha_alta DATETIME, KEY (entidad_id), KEY (fuente_id));
CREATE TABLE sf_guard_user (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, username VARCHAR(255), algorithm VARCHAR(255), salt VARCHAR(255), password VARCHAR(255), is_active TINYINT(1), KEY (entidad_id));
CREATE TABLE localidad (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), cp VARCHAR(255), provincia_id INT, KEY (provincia_id));
CREATE TABLE provincia (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), pais_id INT, KEY (pais_id));
CREATE TABLE pais (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255));
CREATE TABLE marketing (id INT AUTO_INCREMENT PRIMARY KEY, fecha DATETIME, descripcion TEXT);
CREATE TABLE profesion (id INT AUTO_INCREMENT PRIMARY KEY, profesion VARCHAR(255));
CREATE TABLE ocupacion (id INT AUTO_INCREMENT PRIMARY KEY, ocupacion VARCHAR(255));
CREATE TABLE estado (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255));
CREATE TABLE motivo (id INT AUTO_INCREMENT PRIMARY KEY, descripcion TEXT, padre_id INT, KEY (padre_id));
CREATE TABLE comunicacion_cat (id INT AUTO_INCREMENT PRIMARY KEY, descripcion TEXT, origen VARCHAR(255), activa TINYINT(1));
CREATE TABLE comunicacion_estado (id INT AUTO_INCREMENT PRIMARY KEY, nombre VARCHAR(255), baja TINYINT(1));
CREATE TABLE comunicacion (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, comunicacion_cat_id INT, comunicacion_estado_id INT, fecha_hora DATETIME, sucursal_id INT, usuario_id INT, KEY (entidad_id), KEY (comunicacion_cat_id), KEY (comunicacion_estado_id), KEY (sucursal_id));
CREATE TABLE comunicacion_linea (id INT AUTO_INCREMENT PRIMARY KEY, comunicacion_id INT, entidad_id INT, usuario_id INT, sucursal_id INT, motivo_id INT, fechahora DATETIME, observaciones TEXT, valoracion VARCHAR(255), KEY (comunicacion_id), KEY (entidad_id), KEY (usuario_id), KEY (sucursal_id));
CREATE TABLE tarea (id INT AUTO_INCREMENT PRIMARY KEY, entidad_id INT, comunicacion_linea_id INT, tarea_categoria_id INT, descripcion TEXT, estado VARCHAR(255), fecha_hora DATETIME, fecha_hora_fin DATETIME, fecha_hora_tarea DATETIME, telefono_contacto TEXT, usuario_id_registro INT, usuario_id_responsable INT, KEY (entidad_id), KEY (comunicacion_linea_id), KEY (tarea_categoria_id));
CREATE TABLE tarea_categoria (id INT AUTO_INCREMENT PRIMARY KEY, descripcion TEXT);
CREATE TABLE tarea_tarea_finalizacion (id INT AUTO_INCREMENT PRIMARY KEY, tarea_id INT, usuario_id INT, fecha_hora DATETIME, observacion TEXT, KEY (tarea_id), KEY (usuario_id));
CREATE TABLE notificacion (id INT AUTO_INCREMENT PRIMARY KEY, mensaje TEXT, fecha_inicio DATETIME, fecha_fin DATETIME, usuario_id INT, KEY (usuario_id));
CREATE TABLE notificacion_receptor (id INT AUTO_INCREMENT PRIMARY KEY, notificacion_id INT, usuario_id INT, rol_id INT, KEY (notificacion_id), KEY (usuario_id), KEY (rol_id));
CREATE TABLE cliente_categoria_forma_pago (id INT AUTO_INCREMENT PRIMARY KEY, cliente_categoria_id INT, forma_pago_id INT, KEY (cliente_categoria_id));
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
