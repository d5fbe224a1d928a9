-- Datos de prueba de la nube para esta máquina (los carga ServidorSql al crear TPVMaqu):
-- un consorcio, la banca 1 con seis máquinas de punto de venta en 127.0.0.1 (puertos 9001 a 9006),
-- la 6 una ruleta (modelo 19), los usuarios cajero y supervisor y tres cajas cerradas con ventas.
INSERT INTO clientes (id_cliente, nombre) VALUES (1, 'Consorcio Los Prados');
INSERT INTO bancas (id_banca, id_cliente, nombre, direccion) VALUES (1, 1, 'Banca Los Prados', 'Av. 27 de Febrero 101, Santo Domingo');
INSERT INTO modelos (id_modelo, nombre) VALUES (1, 'Tragamonedas Frutas'), (2, 'Tragamonedas Diamante'), (3, 'Tragamonedas Siete'), (19, 'Ruleta 36');
INSERT INTO posiciones (id_posicion, id_banca, nposicion, PuntoDeVenta) VALUES (11, 1, 1, 1), (12, 1, 2, 1), (13, 1, 3, 1), (14, 1, 4, 1), (15, 1, 5, 1), (16, 1, 6, 1);
INSERT INTO maquinas (id_maquina, id_modelo, nserie, ValorMoneda) VALUES (101, 1, 'SN-0101', 25), (102, 2, 'SN-0102', 5), (103, 3, 'SN-0103', 10), (104, 1, 'SN-0104', 25), (105, 2, 'SN-0105', 10), (106, 19, 'SN-0106', 5);
INSERT INTO instalaciones (id_instalacion, id_posicion, id_maquina, activa, ip_local, com, puerto) VALUES
    (201, 11, 101, 1, '127.0.0.1', 0, 9001), (202, 12, 102, 1, '127.0.0.1', 0, 9002), (203, 13, 103, 1, '127.0.0.1', 0, 9003),
    (204, 14, 104, 1, '127.0.0.1', 0, 9004), (205, 15, 105, 1, '127.0.0.1', 0, 9005), (206, 16, 106, 1, '127.0.0.1', 0, 9006);
INSERT INTO StatusMaquinas (BancaId, InstalacionId, DiasSinRecaudar) VALUES (1, 201, 7), (1, 202, 3), (1, 203, 12), (1, 204, 0), (1, 205, 5), (1, 206, 9);
INSERT INTO Usuarios (NombreUsuario, Password, Nivel, ClienteId) VALUES ('cajero', 'cajero', 1, 1), ('supervisor', 'supervisor', 3, 1);
INSERT INTO empleados (id_empleado, NombreUsuario, nombre, apellidos, ClienteId) VALUES (7, 'cajero', 'Juan', 'Pérez', 1), (8, 'supervisor', 'María', 'Gómez', 1);
INSERT INTO cajas (id_banca, fechahora_apertura, estado_caja, abierta_por, fechahora_cierre, total_venta, cerrada_por, link_resumen, TotalVentas, TotalPagos) VALUES
    (1, GETDATE() - 20, 0, 7, GETDATE() - 20, 1250, 7, 'Un Link', 1500, -250),
    (1, GETDATE() - 9, 0, 7, GETDATE() - 9, 600, 8, 'Un Link', 1000, -400),
    (1, GETDATE() - 2, 0, 8, GETDATE() - 2, 875, 8, 'Un Link', 875, 0);
INSERT INTO ventas (id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado) VALUES
    (1, 1, 201, 7, 1000, '10:15:00', CAST(GETDATE() - 20 AS date), 'venta', 0),
    (1, 2, 202, 7, 500, '11:40:00', CAST(GETDATE() - 20 AS date), 'venta', 0),
    (1, 3, 201, 7, -250, '13:05:00', CAST(GETDATE() - 20 AS date), 'pago', 0),
    (2, 1, 206, 7, 1000, '09:30:00', CAST(GETDATE() - 9 AS date), 'venta', 0),
    (2, 2, 206, 8, -400, '12:10:00', CAST(GETDATE() - 9 AS date), 'pago', 0),
    (3, 1, 203, 8, 500, '16:20:00', CAST(GETDATE() - 2 AS date), 'venta', 0),
    (3, 2, 204, 8, 375, '17:45:00', CAST(GETDATE() - 2 AS date), 'venta', 0);
