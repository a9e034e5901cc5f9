-- The rows that the start and the screens need to run.
SET NAMES utf8mb4;

INSERT INTO empresa (id, razonsocial, cuit, marca, condicion_iva) VALUES (1, 'Distribuidora del Norte S.A.', '30-71234567-9', 'DISNOR', 'RESPONSABLE INSCRIPTO');
INSERT INTO sucursal (id, nombre, nro, empresa_id, entidad_id) VALUES (1, 'Casa Central', 1, 1, 0);
INSERT INTO rol (id, nombre) VALUES (1, 'ADMINISTRADOR');
INSERT INTO usuario (id, usuario, nombre, apellido, entidad_id, superusuario) VALUES (1, 'admin', 'Ana', 'Gómez', 0, 1);
