-- The rows that the start and the screens need to run.
SET NAMES utf8mb4;

INSERT INTO empresa (id, razonsocial, cuit, marca, condicion_iva) VALUES (1, 'Distribuidora del Norte S.A.', '30-71234567-9', 'DISNOR', 'RESPONSABLE INSCRIPTO');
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
INSERT INTO impuesto (nombre, tipo, valor, cuenta_acobrar) VALUES ('IVA', 'DEBITO', 21, 0), ('IVA', 'CREDITO', 21, 0);
