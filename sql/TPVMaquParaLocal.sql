-- Base de datos local del punto de venta (TPVMaquParaLocal): la copia de la banca que hace
-- FormConfigBanca, las cajas y ventas de este TPV y los errores. Los campos de caja de maquinas
-- (CEntradasInicialesCaja, CSalidasInicialesCaja, id_caja) los añade el programa al arrancar.
CREATE TABLE clientes (
    id_cliente int NOT NULL PRIMARY KEY,
    nombre nvarchar(100) NULL
)
GO
CREATE TABLE bancas (
    id_banca int NOT NULL PRIMARY KEY,
    id_cliente int NOT NULL,
    nombre nvarchar(100) NULL,
    direccion nvarchar(200) NULL
)
GO
CREATE TABLE modelos (
    id_modelo int NOT NULL PRIMARY KEY,
    nombre nvarchar(100) NULL
)
GO
CREATE TABLE maquinas (
    id_maquina int NOT NULL PRIMARY KEY,
    id_modelo int NOT NULL
)
GO
CREATE TABLE posiciones (
    id_posicion int NOT NULL PRIMARY KEY,
    id_banca int NOT NULL,
    nposicion int NOT NULL
)
GO
CREATE TABLE instalaciones (
    id_instalacion int NOT NULL PRIMARY KEY,
    id_posicion int NOT NULL,
    id_maquina int NOT NULL
)
GO
CREATE TABLE empleados (
    id_empleado int NOT NULL PRIMARY KEY,
    ClienteId int NOT NULL
)
GO
CREATE TABLE cajas (
    id_caja int NOT NULL PRIMARY KEY,
    id_banca int NOT NULL,
    fechahora_apertura datetime NOT NULL,
    estado_caja int NOT NULL,
    abierta_por int NULL
)
GO
CREATE TABLE ventas (
    id_caja int NOT NULL,
    NVenta int NOT NULL,
    id_instalacion int NOT NULL,
    id_empleado int NOT NULL,
    importe int NOT NULL,
    hora time NOT NULL,
    fecha date NOT NULL,
    ventapago nvarchar(10) NOT NULL,
    confirmado bit NOT NULL DEFAULT 0,
    PRIMARY KEY (id_caja, NVenta)
)
GO
CREATE TABLE errores (
    id_error int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    fecha datetime NOT NULL,
    descripcion nvarchar(500) NULL,
    maquina int NULL
)
GO
CREATE PROCEDURE InsertarVentas @id_caja int, @empleado int, @importe int, @hora time, @instalacion int,
    @fecha date, @ventapago nvarchar(10), @confirmado bit
AS
INSERT INTO ventas (id_caja, NVenta, id_instalacion, id_empleado, importe, hora, fecha, ventapago, confirmado)
SELECT @id_caja, COALESCE(MAX(NVenta), 0) + 1, @instalacion, @empleado, @importe, @hora, @fecha, @ventapago, @confirmado
FROM ventas WHERE id_caja = @id_caja;
GO
CREATE PROCEDURE TotalVentas @caja int, @banca int
AS
SELECT SUM(importe) FROM ventas WHERE id_caja = @caja;
GO
CREATE PROCEDURE InsertarCaja_2 @id_caja int, @fechahora_apertura datetime, @estado_caja int, @abierta_por int,
    @id_banca int
AS
INSERT INTO cajas (id_caja, id_banca, fechahora_apertura, estado_caja, abierta_por)
VALUES (@id_caja, @id_banca, @fechahora_apertura, @estado_caja, @abierta_por);
GO
