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
