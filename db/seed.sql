-- The rows that the start and the screens need to run.
SET NAMES utf8mb4;

INSERT INTO empresa (id, razonsocial, cuit, marca, condicion_iva) VALUES (1, 'Distribuidora del Norte S.A.', '30-71234567-9', 'DISNOR', 'RESPONSABLE INSCRIPTO');
INSERT INTO sucursal (id, nombre, nro, empresa_id, entidad_id) VALUES (1, 'Casa Central', 1, 1, 0);
INSERT INTO rol (id, nombre) VALUES (1, 'ADMINISTRADOR');
INSERT INTO usuario (id, usuario, nombre, apellido, entidad_id, superusuario) VALUES (1, 'admin', 'Ana', 'Gómez', 0, 1);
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
