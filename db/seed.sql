-- The rows that the start and the screens need to run.
SET NAMES utf8mb4;

INSERT INTO empresa (id, razonsocial, cuit, marca, condicion_iva) VALUES (1, 'Distribuidora del Norte S.A.', '30712345671', 'DISNOR', 'RESPONSABLE INSCRIPTO');
INSERT INTO sucursal (id, nombre, nro, empresa_id, entidad_id) VALUES (1, 'Casa Central', 1, 1, 0);
INSERT INTO rol (id, nombre) VALUES (1, 'ADMINISTRADOR');
INSERT INTO usuario (id, usuario, nombre, apellido, entidad_id, superusuario) VALUES (1, 'admin', 'Ana', 'Gómez', 0, 1);
-- shared
-- The administrator signs in to authorise as admin / admin, works in the branch and has every
-- role: ADMINISTRADOR holds every permission the code checks; the others carry the screen
-- groups (adicional PERMISOS) and mark the salesperson.
UPDATE usuario SET clave = SHA2('admin', 256), activo = 1 WHERE id = 1;
INSERT INTO usuario_sucursal (usuario_id, sucursal_id) VALUES (1, 1);
INSERT INTO rol (id, nombre) VALUES (2, 'FACTURACION'), (3, 'FACTURACION PRUEBA'), (4, 'NOTAS DE CREDITO'),
  (5, 'NOTAS DE CREDITO CONCILIADAS'), (6, 'NOTAS DE DEBITO CONCILIADAS'), (7, 'NOTAS DE CREDITO CONCILIADAS PRUEBA'),
  (8, 'NOTAS DE DEBITO CONCILIADAS PRUEBA'), (9, 'VENDEDOR');
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('rol', 2, 'PERMISOS', 'FACTURA'), ('rol', 3, 'PERMISOS', 'FACTURA PRUEBA'),
  ('rol', 4, 'PERMISOS', 'NC'), ('rol', 5, 'PERMISOS', 'NC CONC'), ('rol', 6, 'PERMISOS', 'ND CONC'), ('rol', 7, 'PERMISOS', 'NC CONC PRUEBA'),
  ('rol', 8, 'PERMISOS', 'ND CONC PRUEBA'), ('rol', 9, 'PERMISOS', 'VENDEDOR'), ('rol', 9, 'es_vendedor', '1');
INSERT INTO usuario_rol (usuario_id, rol_id) VALUES (1, 1), (1, 2), (1, 3), (1, 4), (1, 5), (1, 6), (1, 7), (1, 8), (1, 9);
INSERT INTO permiso (nombre, descripcion) VALUES
  ('ALTA CLIENTE DNI REPETIDO', 'Dar de alta un cliente con un DNI ya registrado'),
  ('ANULAR PREFACTURA', 'Anular una prefactura'),
  ('ANULAR_RECIBO', 'Anular un recibo'),
  ('ANULAR_REMITO', 'Anular un remito'),
  ('AUTORIZAR PROMOCION', 'Aplicar una promoción que requiere autorización'),
  ('BLOQUEAR CLIENTE', 'Bloquear un cliente a partir de una fecha'),
  ('CAMBIAR ID PRODUCTO EN FACTURA', 'Cambiar las unidades de stock de una línea de factura'),
  ('CARGAR_CUENTA_BANCARIA', 'Cargar cuentas bancarias de un cliente'),
  ('ELIMINAR FACTURA', 'Eliminar una factura'),
  ('ELIMINAR_RECIBO', 'Eliminar un recibo'),
  ('ELIMINAR_REMITO', 'Eliminar un remito'),
  ('EXPORTAR_EXCEL_FACTURA_VENTA', 'Permite exportar a Excel las facturas de ventas registradas'),
  ('EXPORTAR_EXCEL_RECIBOS', 'Permite exportar a Excel los recibos con su forma de pagos registrados'),
  ('GUARDAR TELEFONOS REPETIDOS', 'Guardar un teléfono que ya tiene otro cliente'),
  ('Imprimir Facturas Preimpresas', 'Imprimir facturas en formularios preimpresos'),
  ('MODIFICAR CATEGORIA CLIENTE', 'Cambiar la categoría de un cliente'),
  ('MODIFICAR CUOTAS CLIENTE', 'Modificar las cuotas de un cliente'),
  ('MODIFICAR FECHA FACTURA VENTA', 'Cambiar la fecha de una factura de venta'),
  ('MODIFICAR NRO FACTURA VENTA', 'Cambiar el número de una factura de venta'),
  ('MODIFICAR OBSERVACIÓN FACTURA VENTA', 'Cambiar la observación de una factura de venta'),
  ('MODIFICAR PAGOS FACTURA VENTA', 'Permite modificar los pagos de una factura de venta'),
  ('MODIFICAR PRECIO NC', 'Cambiar el precio de una línea de nota de crédito'),
  ('MODIFICAR TIPO FACTURA VENTA', 'Cambiar el tipo de una factura de venta'),
  ('MODIFICAR TITULARIDAD CLIENTE', 'Cambiar el nombre y el apellido de un cliente'),
  ('MODIFICAR_CONVENIO', 'Cambiar el convenio de una factura'),
  ('MODIFICAR_LEGAJO', 'Cambiar el legajo de una factura'),
  ('MODIFICAR_NROTARJETA', 'Cambiar el número de tarjeta de un pago'),
  ('MODIFICAR_PRECIO_FACTURA', 'Cambiar el precio de una línea de factura'),
  ('MODIFICAR_VENDEDOR_FACTURA_VENTA', 'Permite modificar vendedor a una factura venta registrada'),
  ('REPORTE ASIENTO CONTABLE', 'Habilita a ver el asiento contable de una operación.'),
  ('REVERTIR CUOTA DEBITADA', 'Revertir cuotas debitadas de una factura'),
  ('UNIFICAR CONVENIO', 'Unificar los convenios de un cliente'),
  ('UNLOCK_SUC', 'Cambiar la sucursal de un cliente'),
  ('UNLOCK_VENDEDOR', 'Cambiar el vendedor de un cliente'),
  ('VER ANTICIPO GESTION PROVEEDOR', 'Ver los anticipos en la gestión de proveedores'),
  ('VER CTA CTE GESTION PROVEEDOR', 'Ver la cuenta corriente en la gestión de proveedores'),
  ('VER_COSTOS_PRODUCTO_STK', 'Ver los costos de los productos en stock'),
  ('DlgEntidad', 'Abrir la ventana DlgEntidad'), ('DlgFuente', 'Abrir la ventana DlgFuente'),
  ('DlgMovimiento', 'Abrir la ventana DlgMovimiento'), ('DlgProductoStkDeposito', 'Abrir la ventana DlgProductoStkDeposito'),
  ('DlgProductoStkDetalle', 'Abrir la ventana DlgProductoStkDetalle'), ('DlgPromocion', 'Abrir la ventana DlgPromocion'),
  ('DlgProveedor', 'Abrir la ventana DlgProveedor'), ('DlgVendedor', 'Abrir la ventana DlgVendedor'),
  ('FrmAdministradorTareas', 'Abrir la ventana FrmAdministradorTareas'), ('FrmAdmOrdenesEntega', 'Abrir la ventana FrmAdmOrdenesEntega'),
  ('FrmAdmRemitosCliente', 'Abrir la ventana FrmAdmRemitosCliente'), ('FrmAdmTareasBelvitix', 'Abrir la ventana FrmAdmTareasBelvitix'),
  ('FrmAsociado', 'Abrir la ventana FrmAsociado'), ('FrmAutorizarOrdenesCompraNuevo', 'Abrir la ventana FrmAutorizarOrdenesCompraNuevo'),
  ('FrmCobranzas', 'Abrir la ventana FrmCobranzas'), ('FrmContrato', 'Abrir la ventana FrmContrato'),
  ('FrmConvenio', 'Abrir la ventana FrmConvenio'), ('FrmCuentaProveedor', 'Abrir la ventana FrmCuentaProveedor'),
  ('FrmDevengamientos', 'Abrir la ventana FrmDevengamientos'), ('FrmDiferenciasInventarios', 'Abrir la ventana FrmDiferenciasInventarios'),
  ('FrmEntidadRelacion', 'Abrir la ventana FrmEntidadRelacion'), ('FrmEnvioRecepcionBco', 'Abrir la ventana FrmEnvioRecepcionBco'),
  ('FrmFacturaCliente', 'Abrir la ventana FrmFacturaCliente'), ('FrmFacturaExistencia', 'Abrir la ventana FrmFacturaExistencia'),
  ('FrmFacturasCompra', 'Abrir la ventana FrmFacturasCompra'), ('FrmGestionCliente', 'Abrir la ventana FrmGestionCliente'),
  ('FrmGestionProveedor', 'Abrir la ventana FrmGestionProveedor'), ('FrmGestionSucursal', 'Abrir la ventana FrmGestionSucursal'),
  ('FrmImportarPreciosExcel', 'Abrir la ventana FrmImportarPreciosExcel'), ('FrmIngresar', 'Abrir la ventana FrmIngresar'),
  ('FrmNotaCD', 'Abrir la ventana FrmNotaCD'), ('FrmNotaCDBelvitix', 'Abrir la ventana FrmNotaCDBelvitix'),
  ('FrmNotificaciones', 'Abrir la ventana FrmNotificaciones'), ('FrmOrdenesDePago', 'Abrir la ventana FrmOrdenesDePago'),
  ('FrmPagoComisiones', 'Abrir la ventana FrmPagoComisiones'), ('FrmPago', 'Abrir la ventana FrmPago'),
  ('FrmPrefacturaCliente', 'Abrir la ventana FrmPrefacturaCliente'), ('FrmProcesoEcom', 'Abrir la ventana FrmProcesoEcom'),
  ('FrmRemitoCantidad', 'Abrir la ventana FrmRemitoCantidad'), ('FrmRemitosProveedor', 'Abrir la ventana FrmRemitosProveedor'),
  ('FrmRendiciones', 'Abrir la ventana FrmRendiciones'), ('FrmReportes', 'Abrir la ventana FrmReportes'),
  ('FrmReposicion', 'Abrir la ventana FrmReposicion'), ('FrmServicios', 'Abrir la ventana FrmServicios'),
  ('FrmVehiculosWS', 'Abrir la ventana FrmVehiculosWS');
INSERT INTO rol_permiso (rol_id, permiso_id) SELECT 1, id FROM permiso;
INSERT INTO enumerado (lista, valor, orden) VALUES
  ('CONDICION_IVA', 'CONSUMIDOR FINAL', 1), ('CONDICION_IVA', 'RESPONSABLE INSCRIPTO', 2), ('CONDICION_IVA', 'MONOTRIBUTISTA', 3), ('CONDICION_IVA', 'EXENTO', 4),
  ('RELACION', 'CONYUGE', 1), ('RELACION', 'PADRE', 2), ('RELACION', 'MADRE', 3), ('RELACION', 'HIJO/A', 4), ('RELACION', 'HERMANO/A', 5), ('RELACION', 'GARANTE', 6), ('RELACION', 'OTRO', 7),
  ('SEXO', 'MASCULINO', 1), ('SEXO', 'FEMENINO', 2),
  ('TIPO_DOC', 'D.N.I.', 1), ('TIPO_DOC', 'C.U.I.L.', 2), ('TIPO_DOC', 'L.E.', 3), ('TIPO_DOC', 'L.C.', 4), ('TIPO_DOC', 'Pasaporte', 5),
  ('ESTADO_CIVIL', 'SOLTERO/A', 1), ('ESTADO_CIVIL', 'CASADO/A', 2), ('ESTADO_CIVIL', 'DIVORCIADO/A', 3), ('ESTADO_CIVIL', 'VIUDO/A', 4), ('ESTADO_CIVIL', 'CONVIVIENTE', 5),
  ('INGESTA_ALIMENTARIA_ACTUAL', 'NORMAL', 1), ('INGESTA_ALIMENTARIA_ACTUAL', 'HIPOCALORICA', 2), ('INGESTA_ALIMENTARIA_ACTUAL', 'HIPERCALORICA', 3), ('INGESTA_ALIMENTARIA_ACTUAL', 'VEGETARIANA', 4),
  ('ESTADO_PROPIEDAD', 'Propia', 1), ('ESTADO_PROPIEDAD', 'Alquilada', 2), ('ESTADO_PROPIEDAD', 'Familiar', 3), ('ESTADO_PROPIEDAD', 'Otros', 4),
  ('PAGO_PROPIEDAD', 'Pagada', 1), ('PAGO_PROPIEDAD', 'Hipotecada', 2), ('PAGO_PROPIEDAD', 'En cuotas', 3),
  ('RELACION_LABORAL', 'Relación de dependencia', 1), ('RELACION_LABORAL', 'Autónomo', 2), ('RELACION_LABORAL', 'Jubilado', 3), ('RELACION_LABORAL', 'Pensionado', 4), ('RELACION_LABORAL', 'Desocupado', 5),
  ('COMISION_PERIODO', 'SEMANAL', 1), ('COMISION_PERIODO', 'MENSUAL', 2), ('COMISION_PERIODO', 'ANUAL', 3),
  ('POSNET', 'POSNET', 1), ('POSNET', 'LAPOS', 2);
INSERT INTO impuesto (nombre, tipo, valor, cuenta_id) VALUES ('IVA', 'DEBITO', 21, 21310001);
-- The administrator is also a person (entidad 1, as a user's entity shares its id) and sells from
-- the deposits of the branch; roles 10 to 13 let it sell to the customers of each category.
INSERT INTO entidad (id, apellido, nombre, tipo_documento, iva) VALUES (1, 'Gómez', 'Ana', 'D.N.I.', 'CONSUMIDOR FINAL');
UPDATE usuario SET entidad_id = 1 WHERE id = 1;
INSERT INTO deposito_entidad (deposito_id, entidad_id, permiso) VALUES (1, 1, 3), (2, 1, 3);
INSERT INTO rol (id, nombre) VALUES (10, 'VENTA CONSUMIDOR'), (11, 'VENTA ADM. PUBLICA'), (12, 'VENTA COMERCIO'), (13, 'VENTA MAYORISTA');
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('rol', 10, 'filtrar_categoria_cliente', '1'), ('rol', 11, 'filtrar_categoria_cliente', '2'),
  ('rol', 12, 'filtrar_categoria_cliente', '3'), ('rol', 13, 'filtrar_categoria_cliente', '8');
INSERT INTO usuario_rol (usuario_id, rol_id) VALUES (1, 10), (1, 11), (1, 12), (1, 13);

-- clientes
INSERT INTO pais (id, nombre) VALUES (1, 'Argentina'), (2, 'Paraguay');
INSERT INTO provincia (id, nombre, pais_id) VALUES (1, 'Chaco', 1), (2, 'Corrientes', 1), (3, 'Buenos Aires', 1), (4, 'Central', 2);
INSERT INTO localidad (id, nombre, cp, provincia_id) VALUES (1, 'Resistencia', '3500', 1), (2, 'Barranqueras', '3503', 1), (3, 'Presidencia Roque Sáenz Peña', '3700', 1),
  (4, 'Corrientes', '3400', 2), (5, 'Goya', '3450', 2), (6, 'La Plata', '1900', 3), (7, 'Mar del Plata', '7600', 3), (8, 'San Lorenzo', '2160', 4);
INSERT INTO profesion (id, profesion) VALUES (1, 'SIN ESPECIFICAR'), (2, 'DOCENTE'), (3, 'COMERCIANTE'), (4, 'EMPLEADO'), (5, 'JUBILADO'), (6, 'PROFESIONAL');
INSERT INTO ocupacion (id, ocupacion) VALUES (1, 'SIN ESPECIFICAR'), (2, 'EMPLEADO PUBLICO'), (3, 'EMPLEADO PRIVADO'), (4, 'INDEPENDIENTE'), (5, 'DESOCUPADO');
INSERT INTO estado (id, nombre) VALUES (1, 'ACTIVO'), (2, 'INACTIVO');
INSERT INTO cliente_categoria (id, categoria, descripcion, padre_id) VALUES (1, 'CONSUMIDOR', 'Consumidor final', 0), (2, 'ADM. PUBLICA', 'Empleados de la administración pública', 1),
  (3, 'COMERCIO', 'Comercios', 0), (8, 'MAYORISTA', 'Clientes mayoristas', 3);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('cliente_categoria', 8, 'mayorista', '1');
INSERT INTO hobbie (id, nombre, fecha_celebracion) VALUES (1, 'Fútbol', ''), (2, 'Lectura', '23/04'), (3, 'Música', '22/11'), (4, 'Pesca', '');
INSERT INTO fuente (id, tipo, nombre) VALUES (1, 'PUBLICIDAD', 'Radio'), (2, 'PUBLICIDAD', 'Diario'), (3, 'REFERIDO', 'Otro cliente'), (4, 'INTERNET', 'Redes sociales');
INSERT INTO caracteristica (id, tipo, descripcion, padre_id, baja) VALUES (1, 'DIAGNOSTICO', 'Diabetes', 0, 0), (2, 'DIAGNOSTICO', 'Hipertensión', 0, 0), (3, 'DIAGNOSTICO', 'Celiaquía', 0, 0),
  (4, 'DOCUMENTO CLIENTE', 'Fotocopia de DNI', 0, 0), (5, 'DOCUMENTO CLIENTE', 'Recibo de sueldo', 0, 0), (6, 'DOCUMENTO CLIENTE', 'Servicio a su nombre', 0, 0);
INSERT INTO zona (id, nombre, sucursal_id) VALUES (1, 'CENTRO', 1), (2, 'NORTE', 1), (3, 'SUR', 1);
INSERT INTO comunicacion_cat (id, descripcion, origen, activa) VALUES (1, 'VENTA', 'CLIENTE', 1), (2, 'CONSULTA', 'CLIENTE', 1), (3, 'RECLAMO', 'CLIENTE', 1), (4, 'COBRANZA', 'EMPRESA', 1);
INSERT INTO comunicacion_estado (id, nombre, baja) VALUES (1, 'INICIADA', 0), (2, 'PROCESANDO', 0), (3, 'FINALIZADA', 0);
INSERT INTO motivo (id, descripcion, padre_id) VALUES (1, 'PREFACTURA', 0), (2, 'CONSULTA', 0), (3, 'PRECIOS', 2), (4, 'RECLAMO', 0), (5, 'ENTREGA', 4);
INSERT INTO tarea_categoria (id, descripcion) VALUES (1, 'REVERIFICAR PREFACTURA'), (2, 'LLAMADO');
-- Customers and a supplier (entity ids from 1001; a customer's row takes its entity's id).
INSERT INTO entidad (id, apellido, nombre, cuil, tipo_documento, nro_documento, sexo, estado_civil, fecha_nacimiento, domicilio, localidad_id, mail, iva, observacion, baja) VALUES
  (1001, 'Fernández', 'María Laura', '27-28456789-2', 'D.N.I.', 28456789, 'FEMENINO', 'CASADO/A', '1980-05-14', 'Av. Sarmiento 1250', 1, '', 'CONSUMIDOR FINAL', '', 0),
  (1002, 'Benítez', 'Carlos Alberto', '20-25111222-4', 'D.N.I.', 25111222, 'MASCULINO', 'SOLTERO/A', '1976-09-02', 'Güemes 455', 2, '', 'CONSUMIDOR FINAL', '', 0),
  (1003, 'Distribuidora Litoral', 'S.R.L.', '30-70999888-5', 'C.U.I.T.', 0, '', '', '1900-01-01', 'Ruta 11 km 1003', 1, '', 'RESPONSABLE INSCRIPTO', '', 0);
INSERT INTO cliente (id, entidad_id, legajo, cupo, fecha_casamiento, tieneanio, exdomicilio, domicilio_laboral, sucursal_id, profesion_id, ocupacion_id, usuario_id, tienemail, tienetelefono, estado_id) VALUES
  (1001, 1001, 501, 150000, '2005-03-19', 0, '', 'Escuela 12', 1, 2, 2, 0, 1, 1, 1),
  (1002, 1002, 502, 80000, '1900-01-01', 0, '', '', 1, 3, 4, 0, 0, 1, 1);
INSERT INTO telefono (entidad_id, tipo, cod_area, numero, observaciones, horario_manana, horario_tarde) VALUES
  (1001, 'CELULAR', '362', '4551234', '', '8 - 12', '16 - 20'), (1001, 'PARTICULAR', '362', '4423344', '', '8 - 12', '16 - 20'),
  (1002, 'CELULAR', '362', '4667788', '', '8 - 12', '16 - 20'), (1003, 'TRABAJO', '362', '4430000', '', '8 - 12', '16 - 20');
INSERT INTO mail (entidad_id, email, tipo) VALUES (1001, 'mlfernandez@example.com', 'PARTICULAR'), (1003, 'ventas@litoral.example.com', 'LABORAL');
INSERT INTO cliente_cliente_cat (entidad_id, cliente_categoria_id) VALUES (1001, 2), (1002, 1);
INSERT INTO entidad_cuenta (entidad_id, cbu, cuit, titular, tipo, descripcion) VALUES (1001, '2850590940090418135201', '27-28456789-2', 'Fernández María Laura', 'CAJA DE AHORRO', 'BANCO MACRO');
INSERT INTO proveedor (id, entidad_id, razon_social, legajo, codigo) VALUES (1, 1003, 'Distribuidora Litoral S.R.L.', 'P001', '001');
-- The salesperson of the tesoreria rows (entity and user 1101) is also a supplier (salespeople are paid as suppliers).
INSERT INTO proveedor (id, entidad_id, razon_social, legajo, codigo) VALUES (2, 1101, 'Paz Víctor Hugo', '29333444', '002');
-- The agenda of the first customer, with tasks to verify its pre-invoices.
INSERT INTO comunicacion (id, entidad_id, comunicacion_cat_id, comunicacion_estado_id, fecha_hora, sucursal_id, usuario_id) VALUES
  (1, 1001, 1, 1, NOW() - INTERVAL 3 DAY, 1, 1), (2, 1002, 2, 3, NOW() - INTERVAL 20 DAY, 1, 1);
INSERT INTO comunicacion_linea (id, comunicacion_id, entidad_id, usuario_id, sucursal_id, motivo_id, fechahora, observaciones, valoracion) VALUES
  (1, 1, 1001, 1, 1, 1, NOW() - INTERVAL 3 DAY, 'Alta de pre venta. Verificar datos laborales.', 'Buena'),
  (2, 2, 1002, 1, 1, 3, NOW() - INTERVAL 20 DAY, 'Consulta por precios de electrodomésticos.', 'Regular');
INSERT INTO tarea (entidad_id, comunicacion_linea_id, tarea_categoria_id, descripcion, estado, fecha_hora, fecha_hora_fin, fecha_hora_tarea, telefono_contacto, usuario_id_registro, usuario_id_responsable) VALUES
  (1001, 1, 1, 'Llamar al cliente Fernández María Laura para constatar datos de la pre venta.', 'INICIADA', NOW() - INTERVAL 3 DAY, NOW() - INTERVAL 1 DAY, NOW() - INTERVAL 3 DAY, '(362) 4551234', 1, 1),
  (1001, 1, 1, 'Confirmar domicilio de entrega con el cliente.', 'PROCESANDO', NOW() - INTERVAL 2 DAY, NOW() + INTERVAL 2 DAY, NOW() - INTERVAL 2 DAY, '(362) 4423344', 1, 1),
  (1002, 2, 1, 'Reverificar prefactura del cliente Benítez Carlos Alberto.', 'FINALIZADA', NOW() - INTERVAL 20 DAY, NOW() - INTERVAL 18 DAY, NOW() - INTERVAL 20 DAY, '(362) 4667788', 1, 1);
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
INSERT INTO contrato (entidad_id, producto_id, nro_contrato, descripcion, fecha_inicio, fecha_fin, importe_mensual, baja) VALUES
 (1001, 0, 'CT-0001', 'Plataforma de compras online', '2024-01-01', NULL, 2500, 0);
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
-- tesoreria
-- The chart of accounts (ids are the account numbers). The current accounts of the customers
-- and of the bank and card agreements hang from 11410000 (MADRE_CTAS_CTES).
INSERT INTO cuenta (id, descripcion, madre_id, moneda_id, acobrar, ingreso) VALUES
 (11000000, 'ACTIVO', 0, 1, 0, 0),
 (11110000, 'CAJA', 11000000, 1, 0, 0),
 (11110001, 'CAJA EFECTIVO', 11110000, 1, 0, 0),
 (11110002, 'CAJA DOLARES', 11110000, 2, 0, 0),
 (11120001, 'CUENTA DIGITAL', 11110000, 1, 11430301, 0),
 (11130001, 'VALORES A DEPOSITAR', 11110000, 1, 0, 0),
 (11140001, 'TARJETAS A COBRAR', 11110000, 1, 0, 0),
 (11210000, 'BANCOS', 11000000, 1, 0, 0),
 (11210001, 'BANCO NBCH', 11210000, 1, 0, 0),
 (11210002, 'BANCO DE CORRIENTES', 11210000, 1, 0, 0),
 (11210003, 'BANCO NACION', 11210000, 1, 0, 0),
 (11210020, 'BANCO PATAGONIA', 11210000, 1, 0, 0),
 (11210025, 'BANCO RIO', 11210000, 1, 0, 0),
 (11210028, 'BANCO MACRO', 11210000, 1, 0, 0),
 (11210029, 'TARJETA NARANJA', 11210000, 1, 0, 0),
 (11210037, 'BANCO ENTRE RIOS', 11210000, 1, 0, 0),
 (11410000, 'CUENTAS CORRIENTES', 11000000, 1, 0, 0),
 (11410001, 'CONVENIO BCO CTES DEBITO AUTOMATICO', 11410000, 1, 0, 0),
 (11410002, 'CONVENIO BCO CTES DEBITO DIRECTO', 11410000, 1, 0, 0),
 (11410003, 'CONVENIO NBCH', 11410000, 1, 0, 0),
 (11410004, 'CUENTA CORRIENTE CLIENTES', 11410000, 1, 0, 0),
 (11410005, 'CONVENIOS VARIOS', 11410000, 1, 0, 0),
 (11410006, 'CONVENIO BCO CTES DEBITO AUTOMATICO SRL', 11410000, 1, 0, 0),
 (11410014, 'CONVENIO SRL CHACO', 11410000, 1, 0, 0),
 (11410015, 'CONVENIO BCO NACION DIRECTO', 11410000, 1, 0, 0),
 (11410016, 'CONVENIO BCO NACION INTELIGENTE', 11410000, 1, 0, 0),
 (11410020, 'CONVENIO BCO PATAGONIA', 11410000, 1, 0, 0),
 (11410025, 'CONVENIO BCO RIO DEBITO DIRECTO', 11410000, 1, 0, 0),
 (11410028, 'CONVENIO MACRO', 11410000, 1, 0, 0),
 (11410029, 'CONVENIO NARANJA', 11410000, 1, 0, 0),
 (11410030, 'CONVENIO CABAL', 11410000, 1, 0, 0),
 (11410031, 'CONVENIO COMPANIA FINANCIERA', 11410000, 1, 0, 0),
 (11410033, 'CONVENIO BCO GALICIA DEBITO DIRECTO', 11410000, 1, 0, 0),
 (11410034, 'CONVENIO BCO COMAFI DEBITO DIRECTO', 11410000, 1, 0, 0),
 (11410036, 'CONVENIO BCO SUPERVIELLE', 11410000, 1, 0, 0),
 (11410037, 'CONVENIO BCO ENTRE RIOS', 11410000, 1, 0, 0),
 (11420000, 'DEVENGAMIENTOS A COBRAR', 11000000, 1, 0, 0),
 (11420001, 'CUOTA SOCIAL A COBRAR', 11420000, 1, 0, 41100001),
 (11420002, 'INTERESES PUNITORIOS A COBRAR', 11420000, 1, 0, 41100002),
 (11420003, 'IVA A COBRAR', 11420000, 1, 0, 21310001),
 (11430201, 'DESCUENTOS DE HABERES A COBRAR', 11000000, 1, 0, 0),
 (11430301, 'COMISIONES PLATAFORMAS DIGITALES', 11000000, 1, 0, 0),
 (11510001, 'ANTICIPOS A PROVEEDORES', 11000000, 1, 0, 0),
 (21000000, 'PASIVO', 0, 1, 0, 0),
 (21110001, 'PROVEEDORES', 21000000, 1, 0, 0),
 (21120001, 'ORDENES DE PAGO A LIQUIDAR', 21000000, 1, 0, 0),
 (21310001, 'IVA DEBITO FISCAL', 21000000, 1, 11420003, 0),
 (21410001, 'ANTICIPOS DE CLIENTES', 21000000, 1, 0, 0),
 (41000000, 'INGRESOS', 0, 1, 0, 0),
 (41100001, 'INGRESOS CUOTA SOCIAL', 41000000, 1, 0, 0),
 (41100002, 'INTERESES PUNITORIOS', 41000000, 1, 0, 0),
 (41100003, 'VENTAS', 41000000, 1, 0, 0),
 (51000000, 'EGRESOS', 0, 1, 0, 0),
 (51110001, 'COMPRAS', 51000000, 1, 0, 0),
 (52110001, 'GASTOS DE VENTA', 51000000, 1, 0, 0),
 (52110002, 'COMISIONES DE VENDEDORES', 51000000, 1, 0, 0);
-- The parametro rows these screens read that have no default in the code, and the accounts
-- of the ones whose defaults disagree between callers.
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES
 ('MADRE_CTAS_CTES', '11410000', 'Cuenta madre de las cuentas corrientes', 0, 0, 'TESORERIA'),
 ('ORDEN_PRIORIDAD_COBRO', '11410004,11410002,11410005,11410003,11410001', 'Se espesifica el orden al momento del cobro de la cuenta corriente', 0, 0, 'TESORERIA'),
 ('CUENTA_DESCUENTO_ECOM', '11430201', 'Cuenta contable para el proceso descuentos de haberes', 0, 0, 'TESORERIA'),
 ('CUOTA SOCIAL', '1500', 'Importe de la cuota social mensual', 0, 0, 'TESORERIA'),
 ('CUENTA CUOTA SOCIAL', '11420001', 'Cuenta donde se devenga la cuota social', 0, 0, 'TESORERIA'),
 ('INTERES PUNITORIO', '3', 'Porcentaje de interes punitorio mensual', 0, 0, 'TESORERIA'),
 ('CUENTA INTERES PUNITORIO', '11420002', 'Cuenta donde se devengan los intereses punitorios', 0, 0, 'TESORERIA'),
 ('CUENTAS CAPITAL CALCULO PUNITORIO', '11410001,11410002,11410003,11410004', 'Cuentas cuyo saldo vencido genera interes punitorio', 0, 0, 'TESORERIA'),
 ('CUENTA_DEBITO_DIRECTO', '11410002', 'Identifica la cuenta que se utiliza para registrar el debito directo', 0, 0, 'TESORERIA'),
 ('CTA_CREDITO_BCONACION', '11210003', 'CUENTA CREDITO BANCO NACION PARA LA RENDICION', 0, 0, 'TESORERIA'),
 ('CTA_CONVENIO_BCO_PATAGONIA', '11410020', 'CUENTA CONVENIO BCO PATAGONIA PARA CTA CTE', 0, 0, 'TESORERIA'),
 ('CUENTA_PROVEEDORES', '21110001', 'Cuenta de las deudas con proveedores (facturas de compra)', 0, 0, 'TESORERIA'),
 ('CUENTA_ORDENES_PAGO', '21120001', 'Cuenta de las ordenes de pago a liquidar', 0, 0, 'TESORERIA'),
 ('CUENTA_COMPRAS', '51110001', 'Cuenta de las compras y gastos que no tienen cuenta propia', 0, 0, 'TESORERIA');
INSERT INTO gasto_tipo (id, descripcion, pertenece, cuenta_id) VALUES
 (1, 'COMBUSTIBLE', 'GASTOS VENTA', 52110001),
 (2, 'VIATICOS', 'GASTOS VENTA', 52110001),
 (3, 'TELEFONIA', 'GASTOS VENTA', 52110001);
INSERT INTO comision (id, descripcion, periodo, porcentaje) VALUES
 (1, 'SEMANAL CONTADO', 'SEMANAL', 5),
 (2, 'SEMANAL TARJETA', 'SEMANAL', 8),
 (3, 'SEMANAL CUENTA CORRIENTE', 'SEMANAL', 10);
-- The Bco Corrientes automatic-debit file presents itself as its Prestacion field; the reply
-- carries it back and ClsRendiciones recognises the agreement by it.
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES
 ('PRESENTACION_BCSA_DA', 'COMERCIOEJ', 'CODIGO DE PRESENTACION DEL ARCHIVO DEL BANCO DE CORRIENTES DEBITO AUTOMATICO', 0, 0, 'TESORERIA');
-- The seeded branch is in Resistencia (new customers start there).
UPDATE sucursal SET localidad_id=1 WHERE id=1 AND IFNULL(localidad_id,0)=0;
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES
 ('DEPOSITO RESERVADOS', '3', 'Identificador del depósito donde se colocan los productos de stock reservados por una orden de entrega', 1, 2, 'VENTA');
UPDATE servicio SET aplicable = 'CLIENTE' WHERE id IN (1, 2, 3, 4, 5, 9);
INSERT INTO servicio (id, descripcion, detalle, tipo, importe, iva, cuenta_id, observacion, conciliado, activo, aplicable) VALUES
 (10, 'COMISION POR VENTAS', 'Comisiones de vendedores', 'FACTURA,COMISION', 0, 0, 52110002, '', 1, 1, 'PROVEEDOR');
-- The bank and card agreements: a current-account payment form per agreement (on its agreement
-- account), offered on invoices, and a conciliated point of sale per agreement whose adicional
-- forma_pago names it (FrmConvenio lists these).
INSERT INTO forma_pago (id, nombre, tipo, aplicable, moneda_id, cuenta_id, orden, operacion_conciliada) VALUES
 (20, 'BCO CTES DA', 'CTA CTE', 'CLIENTE', 1, 11410001, 20, ''),
 (21, 'DEBITO DIRECTO BCO CTES', 'CTA CTE', 'CLIENTE', 1, 11410002, 21, ''),
 (22, 'N.B.CH.', 'CTA CTE', 'CLIENTE', 1, 11410003, 22, ''),
 (23, 'SRL CHACO', 'CTA CTE', 'CLIENTE', 1, 11410014, 23, ''),
 (24, 'BCO. NACION DIRECTO', 'CTA CTE', 'CLIENTE', 1, 11410015, 24, ''),
 (25, 'BCO. NACION INTELIGENTE', 'CTA CTE', 'CLIENTE', 1, 11410016, 25, ''),
 (26, 'BCO PATAGONIA', 'CTA CTE', 'CLIENTE', 1, 11410020, 26, ''),
 (27, 'BCO RIO DEBITO DIRECTO', 'CTA CTE', 'CLIENTE', 1, 11410025, 27, ''),
 (28, 'MACRO', 'CTA CTE', 'CLIENTE', 1, 11410028, 28, ''),
 (29, 'CABAL CREDITO DEBITO', 'CTA CTE', 'CLIENTE', 1, 11410030, 29, ''),
 (30, 'COMPAÑIA FINANCIERA', 'CTA CTE', 'CLIENTE', 1, 11410031, 30, ''),
 (31, 'BCO GALICIA DEBITO DIRECTO', 'CTA CTE', 'CLIENTE', 1, 11410033, 31, ''),
 (32, 'BCO COMAFI DEBITO DIRECTO', 'CTA CTE', 'CLIENTE', 1, 11410034, 32, ''),
 (33, 'BCO SUPERVIELLE', 'CTA CTE', 'CLIENTE', 1, 11410036, 33, ''),
 (34, 'BCO ENTRE RIOS', 'CTA CTE', 'CLIENTE', 1, 11410037, 34, ''),
 (35, 'BCO CTES DA SRL', 'CTA CTE', 'CLIENTE', 1, 11410006, 35, ''),
 (36, 'EFECTIVO PROVEEDOR', 'EFECTIVO', 'PROVEEDOR', 1, 11110001, 36, '');
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (20, 1), (21, 1), (22, 1), (23, 1), (24, 1), (25, 1), (26, 1), (27, 1), (28, 1), (29, 1),
 (30, 1), (31, 1), (32, 1), (33, 1), (34, 1), (35, 1), (36, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES
 ('forma_pago', 20, 'comprobante', 'FACTURA'), ('forma_pago', 21, 'comprobante', 'FACTURA'), ('forma_pago', 22, 'comprobante', 'FACTURA'),
 ('forma_pago', 23, 'comprobante', 'FACTURA'), ('forma_pago', 24, 'comprobante', 'FACTURA'), ('forma_pago', 25, 'comprobante', 'FACTURA'),
 ('forma_pago', 26, 'comprobante', 'FACTURA'), ('forma_pago', 27, 'comprobante', 'FACTURA'), ('forma_pago', 28, 'comprobante', 'FACTURA'),
 ('forma_pago', 29, 'comprobante', 'FACTURA'), ('forma_pago', 29, 'nro_tarjeta', 'SI'), ('forma_pago', 30, 'comprobante', 'FACTURA'),
 ('forma_pago', 31, 'comprobante', 'FACTURA'), ('forma_pago', 32, 'comprobante', 'FACTURA'), ('forma_pago', 33, 'comprobante', 'FACTURA'),
 ('forma_pago', 34, 'comprobante', 'FACTURA'), ('forma_pago', 35, 'comprobante', 'FACTURA');
INSERT INTO pto_vta (id, nombre, nro, sucursal_id, conciliado) VALUES
 (20, 'CONVENIO BCO CTES DA', 20, 1, 1), (21, 'CONVENIO DEBITO DIRECTO BCO CTES', 21, 1, 1), (22, 'CONVENIO N.B.CH.', 22, 1, 1),
 (23, 'CONVENIO SRL CHACO', 23, 1, 1), (24, 'CONVENIO BCO. NACION DIRECTO', 24, 1, 1), (25, 'CONVENIO BCO. NACION INTELIGENTE', 25, 1, 1),
 (26, 'CONVENIO BCO PATAGONIA', 26, 1, 1), (27, 'CONVENIO BCO RIO DEBITO DIRECTO', 27, 1, 1), (28, 'CONVENIO MACRO', 28, 1, 1),
 (29, 'CONVENIO CABAL', 29, 1, 1), (30, 'CONVENIO COMPAÑIA FINANCIERA', 30, 1, 1), (31, 'CONVENIO BCO GALICIA', 31, 1, 1),
 (32, 'CONVENIO BCO COMAFI', 32, 1, 1), (33, 'CONVENIO BCO SUPERVIELLE', 33, 1, 1), (34, 'CONVENIO BCO ENTRE RIOS', 34, 1, 1),
 (35, 'CONVENIO BCO CTES DA SRL', 35, 1, 1), (36, 'CONVENIO NARANJA', 36, 1, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES
 ('pto_vta', 20, 'forma_pago', '20'), ('pto_vta', 21, 'forma_pago', '21'), ('pto_vta', 22, 'forma_pago', '22'), ('pto_vta', 23, 'forma_pago', '23'),
 ('pto_vta', 24, 'forma_pago', '24'), ('pto_vta', 25, 'forma_pago', '25'), ('pto_vta', 26, 'forma_pago', '26'), ('pto_vta', 27, 'forma_pago', '27'),
 ('pto_vta', 28, 'forma_pago', '28'), ('pto_vta', 29, 'forma_pago', '29'), ('pto_vta', 30, 'forma_pago', '30'), ('pto_vta', 31, 'forma_pago', '31'),
 ('pto_vta', 32, 'forma_pago', '32'), ('pto_vta', 33, 'forma_pago', '33'), ('pto_vta', 34, 'forma_pago', '34'), ('pto_vta', 35, 'forma_pago', '35'),
 ('pto_vta', 36, 'forma_pago', '10');
-- A salesperson (VENDEDOR of the branch; like a customer, the user takes its entity's id, since
-- the commissions find the salesperson's invoices by the entity) and the commission services: one per customer payment
-- form (observacion = the payment form's id), debited to the salespeople's commissions account.
INSERT INTO entidad (id, apellido, nombre, cuil, tipo_documento, nro_documento, sexo, estado_civil, fecha_nacimiento, domicilio, localidad_id, mail, iva, observacion, baja) VALUES
 (1101, 'Paz', 'Víctor Hugo', '20-29333444-8', 'D.N.I.', 29333444, 'MASCULINO', 'CASADO/A', '1982-02-10', 'Belgrano 820', 1, '', 'MONOTRIBUTO', '', 0);
INSERT INTO usuario (id, usuario, nombre, apellido, entidad_id, superusuario) VALUES (1101, 'vpaz', 'Víctor Hugo', 'Paz', 1101, 0);
UPDATE usuario SET clave = SHA2('vpaz', 256), activo = 1 WHERE id = 1101;
INSERT INTO usuario_sucursal (usuario_id, sucursal_id) VALUES (1101, 1);
INSERT INTO usuario_rol (usuario_id, rol_id) VALUES (1101, 9);
INSERT INTO servicio (id, descripcion, detalle, tipo, importe, iva, cuenta_id, observacion, conciliado, activo) VALUES
 (41, 'COMISION VENTAS EFECTIVO', 'Comisión por ventas en efectivo', 'COMISION', 0, 0, 52110002, '1', 1, 1),
 (42, 'COMISION VENTAS CUENTA CORRIENTE', 'Comisión por ventas en cuenta corriente', 'COMISION', 0, 0, 52110002, '2', 1, 1),
 (43, 'COMISION VENTAS TARJETA', 'Comisión por ventas con tarjeta', 'COMISION', 0, 0, 52110002, '3', 1, 1),
 (44, 'COMISION VENTAS CHEQUE', 'Comisión por ventas con cheque', 'COMISION', 0, 0, 52110002, '4', 1, 1),
 (45, 'COMISION VENTAS CONVENIO NARANJA', 'Comisión por ventas con convenio Naranja', 'COMISION', 0, 0, 52110002, '10', 1, 1);
INSERT INTO comision_forma_pago (comision_id, forma_pago_id) VALUES (1, 1), (3, 2), (2, 3), (1, 4), (3, 10);
-- stock
-- A second branch to send transfers to, the sectors and deposits of both, the movement reasons
-- and price components the code names, the count errors, and a small catalogue: three products
-- sold by unit with their units in stock and one kept by quantity, their prices, a wholesale
-- price list, and two pending remitos of the branch (one to a customer, one to the other branch).
INSERT IGNORE INTO sucursal (id, nombre, nro, empresa_id, entidad_id) VALUES (2, 'Sucursal Norte', 2, 1, 0);
INSERT INTO sector (id, nombre, tipo, sucursal_id) VALUES (1, 'SALON', 'VENTA', 1), (2, 'DEPOSITO', 'DEPOSITO', 1), (3, 'RESERVADOS', 'RESERVADO', 1), (4, 'SALON', 'VENTA', 2);
INSERT INTO deposito (id, nombre, descripcion, sector_id, nro_deposito) VALUES
 (1, 'SALON CENTRAL', 'Salón de ventas', 1, '1'), (2, 'DEPOSITO CENTRAL', 'Depósito de mercadería', 2, '2'),
 (3, 'RESERVADOS', 'Productos reservados para entregar', 3, '3'), (4, 'SALON NORTE', 'Salón de la sucursal norte', 4, '4');
INSERT INTO movimiento_estado (id, nombre, efecto) VALUES (1, 'INGRESO DESDE PROVEEDOR', 'INGRESO'), (2, 'REPOSICION EGRESO', 'EGRESO'), (3, 'REPOSICION INGRESO', 'INGRESO'),
 (4, 'VENTA', 'EGRESO'), (5, 'RESERVADO', 'INGRESO'), (6, 'EGRESO', 'EGRESO'), (7, 'INGRESO', 'INGRESO');
INSERT INTO tipo_producto_calculo (id, tipo, descripcion, orden) VALUES (1, 'PRECIO VENTA', 'Precio de venta al público', 1), (2, 'MAYORISTA', 'Precio mayorista', 2),
 (3, 'IVA', 'Alícuota de IVA (%)', 3), (4, 'COSTO BRUTO', 'Costo de compra', 4), (5, 'UTILIDAD', 'Utilidad sobre el costo (%)', 5);
INSERT INTO error_stock (id, descripcion) VALUES (1, 'FALTANTE'), (2, 'SOBRANTE'), (3, 'ERROR DE CARGA'), (4, 'UBICACION INCORRECTA');
INSERT INTO marca (id, descripcion) VALUES (1, 'FRIOTEC'), (2, 'LAVAMAX'), (3, 'COCINEX');
INSERT INTO rubro (id, descripcion, rubro_padre_id) VALUES (1, 'ELECTRODOMESTICOS', 0), (2, 'HELADERAS', 1), (3, 'LAVARROPAS', 1), (4, 'BAZAR', 0);
INSERT INTO producto (id, descripcion, marca_id, cod_bar, cod_bar_proveedor, detalles, stockminimo, garantia, rubro_id, padre_producto_id, proveedor_id, es_producto_stk, es_combo, baja) VALUES
 (1, 'HELADERA CON FREEZER 300 L', 1, '7790001000011', 'FT-300', '', 2, 12, 2, 0, 1, 1, 0, '1900-01-01'),
 (2, 'LAVARROPAS AUTOMATICO 8 KG', 2, '7790001000028', 'LM-8', '', 1, 12, 3, 0, 1, 1, 0, '1900-01-01'),
 (3, 'ANAFE ELECTRICO 2 HORNALLAS', 3, '7790001000035', 'CX-2', '', 1, 6, 4, 0, 1, 1, 0, '1900-01-01'),
 (4, 'VASO DE VIDRIO 300 CC', 3, '7790001000042', 'CX-V300', '', 24, 0, 4, 0, 1, 0, 0, '1900-01-01');
INSERT INTO producto_calculo (producto_id, tipo_producto_calculo_id, importe, empresa_id, moneda_id, fechahora) VALUES
 (1, 1, 850000, 1, 1, NOW() - INTERVAL 30 DAY), (1, 2, 780000, 1, 1, NOW() - INTERVAL 30 DAY), (1, 3, 21, 1, 1, NOW() - INTERVAL 30 DAY),
 (2, 1, 620000, 1, 1, NOW() - INTERVAL 30 DAY), (2, 3, 21, 1, 1, NOW() - INTERVAL 30 DAY),
 (3, 1, 95000, 1, 1, NOW() - INTERVAL 30 DAY), (3, 3, 21, 1, 1, NOW() - INTERVAL 30 DAY),
 (4, 1, 1800, 1, 1, NOW() - INTERVAL 30 DAY), (4, 3, 21, 1, 1, NOW() - INTERVAL 30 DAY);
INSERT INTO producto_stk (id, producto_id, descripcion, marca_id, cod_bar, cod_bar_proveedor, detalles, stockminimo, garantia, rubro_id, proveedor_id, precio, costo, utilidad, vendido, cantidad, fecha_hora) VALUES
 (1, 1, 'HELADERA CON FREEZER 300 L', 1, '7790001000011', 'FT-300', '', 2, 12, 2, 1, 702479.34, 500000, 40.5, 0, 1, NOW() - INTERVAL 20 DAY),
 (2, 1, 'HELADERA CON FREEZER 300 L', 1, '7790001000011', 'FT-300', '', 2, 12, 2, 1, 702479.34, 500000, 40.5, 0, 1, NOW() - INTERVAL 20 DAY),
 (3, 1, 'HELADERA CON FREEZER 300 L', 1, '7790001000011', 'FT-300', '', 2, 12, 2, 1, 702479.34, 500000, 40.5, 0, 1, NOW() - INTERVAL 20 DAY),
 (4, 1, 'HELADERA CON FREEZER 300 L', 1, '7790001000011', 'FT-300', '', 2, 12, 2, 1, 702479.34, 500000, 40.5, 0, 1, NOW() - INTERVAL 20 DAY),
 (5, 2, 'LAVARROPAS AUTOMATICO 8 KG', 2, '7790001000028', 'LM-8', '', 1, 12, 3, 1, 512396.69, 380000, 34.84, 0, 1, NOW() - INTERVAL 20 DAY),
 (6, 2, 'LAVARROPAS AUTOMATICO 8 KG', 2, '7790001000028', 'LM-8', '', 1, 12, 3, 1, 512396.69, 380000, 34.84, 0, 1, NOW() - INTERVAL 20 DAY),
 (7, 2, 'LAVARROPAS AUTOMATICO 8 KG', 2, '7790001000028', 'LM-8', '', 1, 12, 3, 1, 512396.69, 380000, 34.84, 0, 1, NOW() - INTERVAL 20 DAY),
 (8, 3, 'ANAFE ELECTRICO 2 HORNALLAS', 3, '7790001000035', 'CX-2', '', 1, 6, 4, 1, 78512.40, 52000, 50.99, 0, 1, NOW() - INTERVAL 20 DAY),
 (9, 3, 'ANAFE ELECTRICO 2 HORNALLAS', 3, '7790001000035', 'CX-2', '', 1, 6, 4, 1, 78512.40, 52000, 50.99, 0, 1, NOW() - INTERVAL 20 DAY),
 (10, 3, 'ANAFE ELECTRICO 2 HORNALLAS', 3, '7790001000035', 'CX-2', '', 1, 6, 4, 1, 78512.40, 52000, 50.99, 0, 1, NOW() - INTERVAL 20 DAY);
INSERT INTO movimiento (fechahora, movimiento_estado_id, estado, producto_stk_id, deposito_id, usuario_id, factura_id, prefactura_id, remito_id, orden_linea_id, propio) VALUES
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 1, 2, 1, 0, 0, 0, 0, 1), (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 2, 2, 1, 0, 0, 0, 0, 1),
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 3, 2, 1, 0, 0, 0, 0, 1), (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 4, 1, 1, 0, 0, 0, 0, 1),
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 5, 2, 1, 0, 0, 0, 0, 1), (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 6, 2, 1, 0, 0, 0, 0, 1),
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 7, 1, 1, 0, 0, 0, 0, 1), (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 8, 2, 1, 0, 0, 0, 0, 1),
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 9, 2, 1, 0, 0, 0, 0, 1), (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', 10, 2, 1, 0, 0, 0, 0, 1);
INSERT INTO producto_cantidad (producto_id, deposito_id, cantidad) VALUES (4, 2, 120), (4, 1, 24);
INSERT INTO promocion (id, descripcion, desde, hasta, empresa_id, cliente_categoria_id) VALUES (1, 'Mayorista', NULL, NULL, 1, 8), (2, 'Contado', NULL, NULL, 1, 0);
INSERT INTO promocion_linea (promocion_id, producto_id, rubro_id, entidad_id, descripcion, tipo, descuento, tope, acumulativo, autorizar, orden) VALUES
 (1, 2, 0, 0, 'LAVARROPAS AUTOMATICO 8 KG', 'IMPORTE', 40000, 0, 0, 0, 1), (2, 0, 0, 0, 'Descuento por pago contado', 'PORCENTAJE', 5, 0, 0, 0, 1),
 (2, 0, 1, 0, 'Electrodomésticos 10 %', 'PORCENTAJE', 10, 0, 0, 1, 2);
-- A sale's promotions may take up to 10 % off (the code's default, 5 %, would refuse the one above).
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES ('MAXIMO PORCENTAJE PROMOCION', '10', 'Maximo Porcentaje de Promocion', 0, 0, '');
INSERT INTO remito (id, num_remito, fechahora, entregado, anulado, usuario_id, observaciones, sucursal_origen_id, sucursal_destino_id, entidad_origen_id, entidad_destino_id, cliente_sucursal_id, factura_id, pto_vta_id) VALUES
 (1, '0001-00000101', NOW() - INTERVAL 2 DAY, '1900-01-01', 0, 1, 'Entrega a domicilio', 1, 0, 0, 1001, 0, 0, 0),
 (2, '0001-00000102', NOW() - INTERVAL 1 DAY, '1900-01-01', 0, 1, 'Envío a Sucursal Norte', 1, 2, 0, 0, 0, 0, 0);
INSERT INTO remito_linea (remito_id, producto_stk_id, producto_id, deposito_origen_id, deposito_destino_id, cantidad, descripcion, factura_linea_id) VALUES
 (1, 0, 4, 2, 0, 6, 'VASO DE VIDRIO 300 CC (COCINEX)', 0), (2, 0, 4, 2, 4, 12, 'VASO DE VIDRIO 300 CC (COCINEX)', 0);
INSERT INTO movimiento_cantidad (fechahora, movimiento_estado_id, producto_id, deposito_id, cantidad, usuario_id) VALUES
 (NOW() - INTERVAL 2 DAY, 6, 4, 2, 6, 1), (NOW() - INTERVAL 1 DAY, 2, 4, 2, 12, 1), (NOW() - INTERVAL 1 DAY, 3, 4, 4, 12, 1);
INSERT INTO producto_cantidad (producto_id, deposito_id, cantidad) VALUES (4, 4, 12);
-- reportes
-- The bank charges report (rptGastosBancarios) lists the ledger lines on the accounts of the expense kinds of GASTOS BANCARIOS.
INSERT INTO cuenta (id, descripcion, madre_id, moneda_id, acobrar, ingreso) VALUES (52110003, 'GASTOS BANCARIOS', 51000000, 1, 0, 0);
INSERT INTO gasto_tipo (descripcion, pertenece, cuenta_id) VALUES ('COMISIONES Y GASTOS BANCARIOS', 'GASTOS BANCARIOS', 52110003);
INSERT INTO forma_pago (id, nombre, tipo, aplicable, moneda_id, cuenta_id, orden, operacion_conciliada) VALUES
 (14, 'CONVENIO BCO CORRIENTES', 'CTA CTE', 'CLIENTE', 1, 11410001, 11, '');
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (14, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('forma_pago', 14, 'comprobante', 'FACTURA'), ('forma_pago', 14, 'cbu_banco', '094');
-- gestion
-- Voiding an invoice from the customer hub asks for this permission; the administrator holds it.
INSERT INTO permiso (nombre, descripcion) VALUES ('ANULAR FACTURA', 'Permite anular comprobantes de venta.');
INSERT INTO rol_permiso (rol_id, permiso_id) SELECT 1, id FROM permiso WHERE nombre = 'ANULAR FACTURA';
-- Sales, their ledger and a pre-sale, as the invoice and pre-sale screens write them (ids taken
-- as they come): today the admin invoices the first customer a fridge from the sales floor and
-- the freight, paid in cash and in three current-account instalments; 150 days ago the
-- salesperson invoiced the second customer 24 glasses and their fitting on two instalments, both
-- overdue; three days ago the admin took the first customer's pre-sale of a cooktop from the
-- deposit (reserved: moved to RESERVADOS until invoiced) and the freight.
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES
 ('FACTURACION VENTA', 'Fc B 0001-00000001', NOW(), CURDATE(), '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000001', CURDATE(), CURDATE(), 1001, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000001');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 1, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1, 850000, 0, 21, 0, 0, '7790001000011', 'HELADERA CON FREEZER 300 L'),
 (@fac, 0, 0, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1500, 0, 21, 0, 0, '', 'FLETE');
UPDATE producto_stk SET vendido = 1 WHERE id = 4;
INSERT INTO movimiento (fechahora, movimiento_estado_id, estado, producto_stk_id, deposito_id, usuario_id, factura_id, prefactura_id, remito_id, orden_linea_id, propio) VALUES
 (NOW(), 4, '', 4, 1, 1, @fac, 0, 0, 0, 0);
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 1, 251500, 0, 0, NOW());
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 2, 600000, 0, 0, NOW());
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, CURDATE() + INTERVAL 30 DAY, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11110001, 1001, 1, 1, 251500, 0, CURDATE(), '0001-00000001', 1, 1, 1, 0, 0),
 (@proc, 11410004, 1001, 1, 1, 200000, 0, CURDATE() + INTERVAL 30 DAY, '0001-00000001', 1, 3, 1, 0, 0),
 (@proc, 11410004, 1001, 1, 1, 200000, 0, CURDATE() + INTERVAL 30 DAY + INTERVAL 1 MONTH, '0001-00000001', 2, 3, 1, 0, 0),
 (@proc, 11410004, 1001, 1, 1, 200000, 0, CURDATE() + INTERVAL 30 DAY + INTERVAL 2 MONTH, '0001-00000001', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1001, 1, 1, 0, 702479.34, CURDATE(), '0001-00000001', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1001, 1, 1, 0, 147520.66, CURDATE(), '0001-00000001', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1001, 1, 1, 0, 1239.67, CURDATE(), '0001-00000001', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1001, 1, 1, 0, 260.33, CURDATE(), '0001-00000001', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES
 ('FACTURACION VENTA', 'Fc B 0001-00000002', NOW() - INTERVAL 150 DAY, CURDATE() - INTERVAL 150 DAY, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000002', CURDATE() - INTERVAL 150 DAY, CURDATE() - INTERVAL 150 DAY, 1002, 1, 1101, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000002');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 24, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC'),
 (@fac, 0, 0, 5, 0, 0, 0, 0, 0, 0, 1, 1, 5000, 0, 21, 0, 0, '', 'INSTALACION');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 2, 48200, 0, 0, NOW() - INTERVAL 150 DAY);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, CURDATE() - INTERVAL 120 DAY, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410004, 1002, 1, 1, 24100, 0, CURDATE() - INTERVAL 120 DAY, '0001-00000002', 1, 2, 1, 0, 0),
 (@proc, 11410004, 1002, 1, 1, 24100, 0, CURDATE() - INTERVAL 120 DAY + INTERVAL 1 MONTH, '0001-00000002', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1002, 1, 1, 0, 35702.48, CURDATE() - INTERVAL 150 DAY, '0001-00000002', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1002, 1, 1, 0, 7497.52, CURDATE() - INTERVAL 150 DAY, '0001-00000002', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1002, 1, 1, 0, 4132.23, CURDATE() - INTERVAL 150 DAY, '0001-00000002', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1002, 1, 1, 0, 867.77, CURDATE() - INTERVAL 150 DAY, '0001-00000002', 1, 1, 1, 0, 0);
INSERT INTO prefactura (nro_prefactura, tipo_factura, fecha, entidad_id, sucursal_id, usuario_id, usuario_registra_id, comunicacion_linea_id, factura_id, ticket_proforma, observaciones, baja, anulada, conciliado) VALUES
 ('2001-00000001', 'VENTA', CURDATE() - INTERVAL 3 DAY, 1001, 1, 1, 1, 1, 0, '', '', 0, 0, 1);
SET @pre = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('prefactura', @pre, 'fechahora', DATE_FORMAT(NOW() - INTERVAL 3 DAY, '%Y-%m-%d %H:%i:%s'));
INSERT INTO producto_stk (producto_id, descripcion, marca_id, cod_bar, cod_bar_proveedor, detalles, stockminimo, garantia, rubro_id, proveedor_id, precio, costo, utilidad, vendido, cantidad, fecha_hora) VALUES
 (3, 'ANAFE ELECTRICO 2 HORNALLAS', 3, '7790001000035', 'CX-2', '', 1, 6, 4, 1, 78512.40, 52000, 50.99, 0, 1, NOW() - INTERVAL 20 DAY);
SET @stk = LAST_INSERT_ID();
INSERT INTO movimiento_estado (nombre, efecto) VALUES ('PREFACTURA EGRESO', 'EGRESO'), ('PREFACTURA INGRESO', 'INGRESO');
INSERT INTO movimiento (fechahora, movimiento_estado_id, estado, producto_stk_id, deposito_id, usuario_id, factura_id, prefactura_id, remito_id, orden_linea_id, propio) VALUES
 (NOW() - INTERVAL 20 DAY, 1, 'INGRESO', @stk, 2, 1, 0, 0, 0, 0, 1),
 (NOW() - INTERVAL 3 DAY, (SELECT id FROM movimiento_estado WHERE nombre = 'PREFACTURA EGRESO'), '', @stk, 2, 1, 0, @pre, 0, 0, 0),
 (NOW() - INTERVAL 3 DAY + INTERVAL 1 SECOND, (SELECT id FROM movimiento_estado WHERE nombre = 'PREFACTURA INGRESO'), '', @stk, 3, 1, 0, @pre, 0, 0, 0);
INSERT INTO prefactura_linea (prefactura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, deposito_id, orden_entrega_linea_id, cantidad, precio, bonificacion, iva, suntuario, cod_bar, descripcion) VALUES
 (@pre, 3, @stk, 0, 0, 0, 2, 0, 1, 95000, 0, 21, 0, '7790001000035', 'ANAFE ELECTRICO 2 HORNALLAS'),
 (@pre, 0, 0, 4, 0, 0, 0, 0, 1, 1500, 0, 21, 0, '', 'FLETE');
INSERT INTO prefactura_pago (prefactura_id, forma_pago_id, importe, anulado) VALUES (@pre, 2, 96500, 0);
INSERT INTO prepago_ctacte (pago_id, cuotas, interes, vencimiento) VALUES (LAST_INSERT_ID(), 1, 0, CURDATE() + INTERVAL 27 DAY);
-- The payment forms offered on receipts (adicional comprobante RECIBO), as the notes have their own.
INSERT INTO forma_pago (id, nombre, tipo, aplicable, moneda_id, cuenta_id, orden, operacion_conciliada) VALUES
 (60, 'EFECTIVO', 'EFECTIVO', 'CLIENTE', 1, 11110001, 1, ''),
 (61, 'TARJETA', 'TARJETA', 'CLIENTE', 1, 11140001, 3, 'SI'),
 (62, 'CHEQUE', 'CHEQUE TERCERO', 'CLIENTE', 1, 11130001, 4, '');
INSERT INTO forma_pago_sucursal (forma_pago_id, sucursal_id) VALUES (60, 1), (61, 1), (62, 1);
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES
 ('forma_pago', 60, 'comprobante', 'RECIBO'), ('forma_pago', 61, 'comprobante', 'RECIBO'), ('forma_pago', 62, 'comprobante', 'RECIBO');
-- The bank of each agreement, by the bank code that opens a CBU (the batch change of agreements
-- in the customer hub moves a customer's invoices to the agreement of its account's bank).
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('forma_pago', 28, 'cbu_banco', '285');
-- bancos
-- Customers who owe instalments on the bank agreements, as the invoice screen leaves them: a sale
-- paid in current-account instalments on the agreement's payment form, the first instalment due on
-- the 10th of this month. Romero, Gómez, Aguirre and Zalazar (no bank account) pay by Bco Corrientes
-- automatic debit, Sosa and Acosta by N.B.CH., Ojeda and Vallejos by Nación direct debit, Ramírez
-- by Galicia, Duarte and Insaurralde by Macro. Aguirre has a credit balance on her agreement left by
-- an earlier bank liquidation, so the files leave her out.
INSERT INTO entidad (id, apellido, nombre, cuil, tipo_documento, nro_documento, sexo, estado_civil, fecha_nacimiento, domicilio, localidad_id, mail, iva, observacion, baja) VALUES
 (1201, 'Romero', 'Ana Beatriz', '27-30111222-5', 'D.N.I.', 30111222, 'FEMENINO', 'CASADO/A', '1980-01-01', 'Av. Alberdi 401', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1202, 'Gómez', 'Luis Alberto', '20-27333444-1', 'D.N.I.', 27333444, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Santa María de Oro 402', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1203, 'Aguirre', 'Silvia Noemí', '27-31555668-1', 'D.N.I.', 31555668, 'FEMENINO', 'CASADO/A', '1980-01-01', 'French 403', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1211, 'Zalazar', 'Ricardo Hernán', '20-23111444-1', 'D.N.I.', 23111444, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Av. 25 de Mayo 411', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1204, 'Sosa', 'Ramón Esteban', '20-26777888-5', 'D.N.I.', 26777888, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Necochea 404', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1205, 'Acosta', 'Marta Elena', '27-29888990-6', 'D.N.I.', 29888990, 'FEMENINO', 'CASADO/A', '1980-01-01', 'Pellegrini 405', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1206, 'Ojeda', 'Pedro Daniel', '20-24222333-1', 'D.N.I.', 24222333, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Av. Italia 406', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1207, 'Vallejos', 'Claudia Inés', '27-32444555-8', 'D.N.I.', 32444555, 'FEMENINO', 'CASADO/A', '1980-01-01', 'Brown 407', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1208, 'Ramírez', 'Jorge Omar', '20-28666777-6', 'D.N.I.', 28666777, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Obligado 408', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1209, 'Duarte', 'Nora Beatriz', '27-33222111-1', 'D.N.I.', 33222111, 'FEMENINO', 'CASADO/A', '1980-01-01', 'Av. Hernandarias 409', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1210, 'Insaurralde', 'Hugo Rubén', '20-25999001-8', 'D.N.I.', 25999001, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Don Bosco 410', 1, '', 'CONSUMIDOR FINAL', '', 0);
INSERT INTO cliente (id, entidad_id, legajo, cupo, fecha_casamiento, tieneanio, exdomicilio, domicilio_laboral, sucursal_id, profesion_id, ocupacion_id, usuario_id, tienemail, tienetelefono, estado_id) VALUES
 (1201, 1201, 601, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1202, 1202, 602, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1203, 1203, 603, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1211, 1211, 611, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1204, 1204, 604, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1205, 1205, 605, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1206, 1206, 606, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1207, 1207, 607, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1208, 1208, 608, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1209, 1209, 609, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1210, 1210, 610, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1);
INSERT INTO telefono (entidad_id, tipo, cod_area, numero, observaciones, horario_manana, horario_tarde) VALUES
 (1201, 'CELULAR', '362', '4512011', '', '8 - 12', '16 - 20'),
 (1202, 'CELULAR', '362', '4512021', '', '8 - 12', '16 - 20'),
 (1203, 'CELULAR', '362', '4512031', '', '8 - 12', '16 - 20'),
 (1211, 'CELULAR', '362', '4512111', '', '8 - 12', '16 - 20'),
 (1204, 'CELULAR', '362', '4512041', '', '8 - 12', '16 - 20'),
 (1205, 'CELULAR', '362', '4512051', '', '8 - 12', '16 - 20'),
 (1206, 'CELULAR', '362', '4512061', '', '8 - 12', '16 - 20'),
 (1207, 'CELULAR', '362', '4512071', '', '8 - 12', '16 - 20'),
 (1208, 'CELULAR', '362', '4512081', '', '8 - 12', '16 - 20'),
 (1209, 'CELULAR', '362', '4512091', '', '8 - 12', '16 - 20'),
 (1210, 'CELULAR', '362', '4512101', '', '8 - 12', '16 - 20');
INSERT INTO cliente_cliente_cat (entidad_id, cliente_categoria_id) VALUES (1201, 2), (1202, 1), (1203, 2), (1211, 1), (1204, 2), (1205, 2), (1206, 1), (1207, 1), (1208, 1), (1209, 1), (1210, 1);
INSERT INTO entidad_cuenta (entidad_id, cbu, cuit, titular, tipo, descripcion) VALUES
 (1201, '0940012200040012345670', '27-30111222-5', 'Romero Ana Beatriz', 'CAJA DE AHORRO', 'BANCO DE CORRIENTES'),
 (1202, '0940035100040098765432', '20-27333444-1', 'Gómez Luis Alberto', 'CUENTA CORRIENTE', 'BANCO DE CORRIENTES'),
 (1203, '0940012200040055551115', '27-31555668-1', 'Aguirre Silvia Noemí', 'CAJA DE AHORRO', 'BANCO DE CORRIENTES'),
 (1204, '3110201800000090123456', '20-26777888-5', 'Sosa Ramón Esteban', 'CAJA DE AHORRO', 'NUEVO BANCO DEL CHACO'),
 (1205, '3110045600000090876541', '27-29888990-6', 'Acosta Marta Elena', 'CAJA DE AHORRO', 'NUEVO BANCO DEL CHACO'),
 (1206, '0112150600000215001232', '20-24222333-1', 'Ojeda Pedro Daniel', 'CAJA DE AHORRO', 'BANCO DE LA NACION ARGENTINA'),
 (1207, '0112150600000215004569', '27-32444555-8', 'Vallejos Claudia Inés', 'CUENTA CORRIENTE', 'BANCO DE LA NACION ARGENTINA'),
 (1208, '0070088700040123456780', '20-28666777-6', 'Ramírez Jorge Omar', 'CAJA DE AHORRO', 'BANCO DE GALICIA'),
 (1209, '2850590900009400901119', '27-33222111-1', 'Duarte Nora Beatriz', 'CAJA DE AHORRO', 'BANCO MACRO'),
 (1210, '2850590900009400902228', '20-25999001-8', 'Insaurralde Hugo Rubén', 'CUENTA CORRIENTE', 'BANCO MACRO');
SET @vto = DATE(DATE_FORMAT(CURDATE(), '%Y-%m-10'));
SET @fec = @vto - INTERVAL 1 MONTH;
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000101', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000101', @fec, @fec, 1201, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000101');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 50, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 20, 90000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410001, 1201, 1, 1, 30000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000101', 1, 3, 1, 0, 0),
 (@proc, 11410001, 1201, 1, 1, 30000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000101', 2, 3, 1, 0, 0),
 (@proc, 11410001, 1201, 1, 1, 30000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000101', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1201, 1, 1, 0, 74380.17, @fec, '0001-00000101', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1201, 1, 1, 0, 15619.83, @fec, '0001-00000101', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000102', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000102', @fec, @fec, 1202, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000102');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 30, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC'),
 (@fac, 0, 0, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1500, 0, 21, 0, 0, '', 'FLETE');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 20, 55500, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410001, 1202, 1, 1, 18500.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000102', 1, 3, 1, 0, 0),
 (@proc, 11410001, 1202, 1, 1, 18500.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000102', 2, 3, 1, 0, 0),
 (@proc, 11410001, 1202, 1, 1, 18500.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000102', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1202, 1, 1, 0, 44628.10, @fec, '0001-00000102', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1202, 1, 1, 0, 9371.90, @fec, '0001-00000102', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1202, 1, 1, 0, 1239.67, @fec, '0001-00000102', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1202, 1, 1, 0, 260.33, @fec, '0001-00000102', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000103', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000103', @fec, @fec, 1203, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000103');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 10, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC'),
 (@fac, 0, 0, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1500, 0, 21, 0, 0, '', 'FLETE'),
 (@fac, 0, 0, 5, 0, 0, 0, 0, 0, 0, 1, 1, 5000, 0, 21, 0, 0, '', 'INSTALACION');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 20, 24500, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410001, 1203, 1, 1, 12250.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000103', 1, 2, 1, 0, 0),
 (@proc, 11410001, 1203, 1, 1, 12250.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000103', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1203, 1, 1, 0, 14876.03, @fec, '0001-00000103', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1203, 1, 1, 0, 3123.97, @fec, '0001-00000103', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1203, 1, 1, 0, 1239.67, @fec, '0001-00000103', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1203, 1, 1, 0, 260.33, @fec, '0001-00000103', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1203, 1, 1, 0, 4132.23, @fec, '0001-00000103', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1203, 1, 1, 0, 867.77, @fec, '0001-00000103', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000111', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000111', @fec, @fec, 1211, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000111');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 20, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 20, 36000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410001, 1211, 1, 1, 18000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000111', 1, 2, 1, 0, 0),
 (@proc, 11410001, 1211, 1, 1, 18000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000111', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1211, 1, 1, 0, 29752.07, @fec, '0001-00000111', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1211, 1, 1, 0, 6247.93, @fec, '0001-00000111', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000104', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000104', @fec, @fec, 1204, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000104');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 40, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC'),
 (@fac, 0, 0, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1500, 0, 21, 0, 0, '', 'FLETE'),
 (@fac, 0, 0, 5, 0, 0, 0, 0, 0, 0, 1, 1, 5000, 0, 21, 0, 0, '', 'INSTALACION');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 22, 78500, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410003, 1204, 1, 1, 39250.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000104', 1, 2, 1, 0, 0),
 (@proc, 11410003, 1204, 1, 1, 39250.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000104', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1204, 1, 1, 0, 59504.13, @fec, '0001-00000104', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1204, 1, 1, 0, 12495.87, @fec, '0001-00000104', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1204, 1, 1, 0, 1239.67, @fec, '0001-00000104', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1204, 1, 1, 0, 260.33, @fec, '0001-00000104', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1204, 1, 1, 0, 4132.23, @fec, '0001-00000104', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1204, 1, 1, 0, 867.77, @fec, '0001-00000104', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000105', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000105', @fec, @fec, 1205, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000105');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 40, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 22, 72000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410003, 1205, 1, 1, 24000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000105', 1, 3, 1, 0, 0),
 (@proc, 11410003, 1205, 1, 1, 24000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000105', 2, 3, 1, 0, 0),
 (@proc, 11410003, 1205, 1, 1, 24000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000105', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1205, 1, 1, 0, 59504.13, @fec, '0001-00000105', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1205, 1, 1, 0, 12495.87, @fec, '0001-00000105', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000106', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000106', @fec, @fec, 1206, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000106');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 55, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 24, 99000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410015, 1206, 1, 1, 33000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000106', 1, 3, 1, 0, 0),
 (@proc, 11410015, 1206, 1, 1, 33000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000106', 2, 3, 1, 0, 0),
 (@proc, 11410015, 1206, 1, 1, 33000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000106', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1206, 1, 1, 0, 81818.18, @fec, '0001-00000106', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1206, 1, 1, 0, 17181.82, @fec, '0001-00000106', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000107', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000107', @fec, @fec, 1207, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000107');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 35, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 24, 63000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 4, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410015, 1207, 1, 1, 15750.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000107', 1, 4, 1, 0, 0),
 (@proc, 11410015, 1207, 1, 1, 15750.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000107', 2, 4, 1, 0, 0),
 (@proc, 11410015, 1207, 1, 1, 15750.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000107', 3, 4, 1, 0, 0),
 (@proc, 11410015, 1207, 1, 1, 15750.00, 0, @vto + INTERVAL 3 MONTH, '0001-00000107', 4, 4, 1, 0, 0),
 (@proc, 41100003, 1207, 1, 1, 0, 52066.12, @fec, '0001-00000107', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1207, 1, 1, 0, 10933.88, @fec, '0001-00000107', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000108', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000108', @fec, @fec, 1208, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000108');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 45, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 31, 81000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410033, 1208, 1, 1, 27000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000108', 1, 3, 1, 0, 0),
 (@proc, 11410033, 1208, 1, 1, 27000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000108', 2, 3, 1, 0, 0),
 (@proc, 11410033, 1208, 1, 1, 27000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000108', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1208, 1, 1, 0, 66942.15, @fec, '0001-00000108', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1208, 1, 1, 0, 14057.85, @fec, '0001-00000108', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000109', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000109', @fec, @fec, 1209, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000109');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 35, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 28, 63000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410028, 1209, 1, 1, 21000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000109', 1, 3, 1, 0, 0),
 (@proc, 11410028, 1209, 1, 1, 21000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000109', 2, 3, 1, 0, 0),
 (@proc, 11410028, 1209, 1, 1, 21000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000109', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1209, 1, 1, 0, 52066.12, @fec, '0001-00000109', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1209, 1, 1, 0, 10933.88, @fec, '0001-00000109', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000110', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000110', @fec, @fec, 1210, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000110');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 40, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC'),
 (@fac, 0, 0, 4, 0, 0, 0, 0, 0, 0, 1, 1, 1500, 0, 21, 0, 0, '', 'FLETE');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 28, 73500, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410028, 1210, 1, 1, 36750.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000110', 1, 2, 1, 0, 0),
 (@proc, 11410028, 1210, 1, 1, 36750.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000110', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1210, 1, 1, 0, 59504.13, @fec, '0001-00000110', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1210, 1, 1, 0, 12495.87, @fec, '0001-00000110', 1, 1, 1, 0, 0),
 (@proc, 41100003, 1210, 1, 1, 0, 1239.67, @fec, '0001-00000110', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1210, 1, 1, 0, 260.33, @fec, '0001-00000110', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES
 ('LIQUIDACION BANCARIA', '', @vto - INTERVAL 20 DAY, @vto - INTERVAL 20 DAY, 'Liquidación bancaria correspondiente a la forma de pago BCO CTES DA', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410001, 1203, 1, 1, 0, 20000, @vto - INTERVAL 20 DAY, '', 0, 0, 1, 0, 0),
 (@proc, 11210002, 0, 1, 1, 20000, 0, @vto - INTERVAL 20 DAY, '', 0, 0, 1, 0, 0);
-- The card agreements: CABAL's debits go out on the credit-card sheet (the new CABAL design is
-- off), under the company's merchant number; what the finance company settles goes to its account.
INSERT INTO cuenta (id, descripcion, madre_id, moneda_id, acobrar, ingreso) VALUES (11210031, 'COMPAÑIA FINANCIERA A RENDIR', 11210000, 1, 0, 0);
INSERT INTO parametro (nombre, valor, descripcion, sucursal_id, acceso, categoria) VALUES
 ('FORMAS PAGO ARCHIVO TRAJETA CREDITO', 'CABAL CREDITO DEBITO', 'Formas de pago cuyo archivo de débito es la planilla de tarjeta de crédito', 0, 1, 'TESORERIA'),
 ('NRO_COMERCIO_CONVENIO', '0012345678', 'Número de comercio de la empresa en el convenio de débito con tarjeta', 0, 1, 'TESORERIA'),
 ('CTA_CREDITO_COMPANIA_FINANCIERA', '11210031', 'Cuenta crédito donde se depositan las rendiciones de la compañía financiera', 0, 1, 'TESORERIA');
-- Two customers pay by Naranja card debit: Cabrera's sale carries her card number, Godoy's lacks it (the
-- screen marks it and lets it be entered).
INSERT INTO entidad (id, apellido, nombre, cuil, tipo_documento, nro_documento, sexo, estado_civil, fecha_nacimiento, domicilio, localidad_id, mail, iva, observacion, baja) VALUES
 (1212, 'Cabrera', 'Lucía Inés', '27-34111222-8', 'D.N.I.', 34111222, 'FEMENINO', 'CASADO/A', '1980-01-01', 'Av. Sarmiento 412', 1, '', 'CONSUMIDOR FINAL', '', 0),
 (1213, 'Godoy', 'Mario César', '20-22333444-0', 'D.N.I.', 22333444, 'MASCULINO', 'CASADO/A', '1980-01-01', 'Av. Laprida 413', 1, '', 'CONSUMIDOR FINAL', '', 0);
INSERT INTO cliente (id, entidad_id, legajo, cupo, fecha_casamiento, tieneanio, exdomicilio, domicilio_laboral, sucursal_id, profesion_id, ocupacion_id, usuario_id, tienemail, tienetelefono, estado_id) VALUES
 (1212, 1212, 612, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1),
 (1213, 1213, 613, 200000, '1900-01-01', 0, '', '', 1, 1, 1, 0, 0, 1, 1);
INSERT INTO telefono (entidad_id, tipo, cod_area, numero, observaciones, horario_manana, horario_tarde) VALUES
 (1212, 'CELULAR', '362', '4512121', '', '8 - 12', '16 - 20'),
 (1213, 'CELULAR', '362', '4512131', '', '8 - 12', '16 - 20');
INSERT INTO cliente_cliente_cat (entidad_id, cliente_categoria_id) VALUES (1212, 1), (1213, 1);
SET @vto = DATE(DATE_FORMAT(CURDATE(), '%Y-%m-10'));
SET @fec = @vto - INTERVAL 1 MONTH;
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000112', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000112', @fec, @fec, 1212, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000112');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 30, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 10, 54000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 3, 0, @vto, '5895620000001111');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410029, 1212, 1, 1, 18000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000112', 1, 3, 1, 0, 0),
 (@proc, 11410029, 1212, 1, 1, 18000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000112', 2, 3, 1, 0, 0),
 (@proc, 11410029, 1212, 1, 1, 18000.00, 0, @vto + INTERVAL 2 MONTH, '0001-00000112', 3, 3, 1, 0, 0),
 (@proc, 41100003, 1212, 1, 1, 0, 44628.10, @fec, '0001-00000112', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1212, 1, 1, 0, 9371.90, @fec, '0001-00000112', 1, 1, 1, 0, 0);
INSERT INTO proceso (nombre, comprobante, fechahora, fecha_operacion, observacion, sucursal_id, usuario_id) VALUES ('FACTURACION VENTA', 'Fc B 0001-00000113', @fec + INTERVAL 10 HOUR, @fec, '', 1, 1);
SET @proc = LAST_INSERT_ID();
INSERT INTO factura (tipo_factura, tipo, nro_factura, fecha, vencimiento, entidad_id, sucursal_id, usuario_id, pto_vta_id, proceso_id, prefactura_id, comunicacion_linea_id, conciliado, anulado, observacion, ticket_proforma, fe_request, fe_response) VALUES
 ('VENTA', 'B', '0001-00000113', @fec, @fec, 1213, 1, 1, 3, @proc, 0, 0, 1, 0, '', '', '', '');
SET @fac = LAST_INSERT_ID();
INSERT INTO adicional (tabla, registro_id, nombre, valor) VALUES ('factura', @fac, 'nro_factura_remito', '0001-00000113');
INSERT INTO factura_linea (factura_id, producto_id, producto_stk_id, servicio_id, orden_id, promocion_linea_id, prefactura_linea_id, gasto_tipo_id, combo_id, deposito_id, moneda_id, cantidad, precio, bonificacion, iva, interes, suntuario, cod_bar, descripcion) VALUES
 (@fac, 4, 0, 0, 0, 0, 0, 0, 0, 1, 1, 20, 1800, 0, 21, 0, 0, '7790001000042', 'VASO DE VIDRIO 300 CC');
INSERT INTO pago (factura_id, recibo_id, proceso_id, forma_pago_id, importe, anulado, vuelto, fechahora) VALUES (@fac, 0, @proc, 10, 36000, 0, 0, @fec + INTERVAL 10 HOUR);
INSERT INTO pago_ctacte (pago_id, cuotas, interes, vencimiento, comprobante) VALUES (LAST_INSERT_ID(), 2, 0, @vto, '');
INSERT INTO libro_diario (proceso_id, cuenta_id, entidad_id, sucursal_id, moneda_id, debe, haber, vencimiento, comprobante, cuota, cuotas, conciliado, reg_real, factura_origen_sub_id) VALUES
 (@proc, 11410029, 1213, 1, 1, 18000.00, 0, @vto + INTERVAL 0 MONTH, '0001-00000113', 1, 2, 1, 0, 0),
 (@proc, 11410029, 1213, 1, 1, 18000.00, 0, @vto + INTERVAL 1 MONTH, '0001-00000113', 2, 2, 1, 0, 0),
 (@proc, 41100003, 1213, 1, 1, 0, 29752.07, @fec, '0001-00000113', 1, 1, 1, 0, 0),
 (@proc, 21310001, 1213, 1, 1, 0, 6247.93, @fec, '0001-00000113', 1, 1, 1, 0, 0);
-- The Naranja agreement is a card debit: the screens ask for the card number of the payment forms
-- named so.
UPDATE forma_pago SET nombre = 'NARANJA DEBITO' WHERE id = 10;
