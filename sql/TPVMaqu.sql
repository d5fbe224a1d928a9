-- Base de datos de la nube (TPVMaqu): consorcios, bancas, máquinas, usuarios y las cajas y ventas
-- que copia cada punto de venta. La hora del servidor (GETDATE()) es UTC.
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
CREATE TABLE posiciones (
    id_posicion int NOT NULL PRIMARY KEY,
    id_banca int NOT NULL,
    nposicion int NOT NULL,
    PuntoDeVenta bit NOT NULL DEFAULT 1
)
GO
CREATE TABLE modelos (
    id_modelo int NOT NULL PRIMARY KEY,
    nombre nvarchar(100) NULL
)
GO
CREATE TABLE maquinas (
    id_maquina int NOT NULL PRIMARY KEY,
    id_modelo int NOT NULL,
    nserie nvarchar(50) NULL,
    ValorMoneda int NOT NULL DEFAULT 1
)
GO
CREATE TABLE instalaciones (
    id_instalacion int NOT NULL PRIMARY KEY,
    id_posicion int NOT NULL,
    id_maquina int NOT NULL,
    activa bit NOT NULL DEFAULT 1,
    ip_local nvarchar(15) NOT NULL,
    com int NOT NULL DEFAULT 0,
    puerto int NOT NULL
)
GO
CREATE VIEW maquinas_banca AS
SELECT b.id_banca AS idBanca, b.nombre AS NombreBanca, b.direccion, p.id_posicion, p.nposicion, p.PuntoDeVenta,
       i.id_instalacion, i.activa AS instalacion_activa, i.ip_local, i.com, i.puerto,
       m.id_maquina, m.nserie, m.ValorMoneda, mo.id_modelo, mo.nombre AS NombreMaquina
FROM bancas b
INNER JOIN posiciones p ON p.id_banca = b.id_banca
INNER JOIN instalaciones i ON i.id_posicion = p.id_posicion
INNER JOIN maquinas m ON m.id_maquina = i.id_maquina
INNER JOIN modelos mo ON mo.id_modelo = m.id_modelo
GO
CREATE TABLE Usuarios (
    NombreUsuario nvarchar(50) NOT NULL PRIMARY KEY,
    Password nvarchar(50) NOT NULL,
    Nivel int NOT NULL,
    ClienteId int NOT NULL
)
GO
CREATE TABLE empleados (
    id_empleado int NOT NULL PRIMARY KEY,
    NombreUsuario nvarchar(50) NULL,
    nombre nvarchar(50) NULL,
    apellidos nvarchar(50) NULL,
    ClienteId int NOT NULL
)
GO
CREATE TABLE cajas (
    id_caja int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_banca int NOT NULL,
    fechahora_apertura datetime NOT NULL,
    estado_caja int NOT NULL,
    abierta_por int NULL,
    fechahora_cierre datetime NULL,
    total_venta int NULL,
    cerrada_por int NULL,
    link_resumen nvarchar(200) NULL,
    TotalVentas int NULL,
    TotalPagos int NULL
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
CREATE VIEW ventas_caja AS
SELECT v.id_caja, c.id_banca, e.nombre + ' ' + e.apellidos AS Empleado, v.fecha AS Fecha, v.hora AS Hora,
       p.nposicion AS [Máquina], v.NVenta AS [Nº], v.importe AS Monto, v.importe,
       v.ventapago AS VentaPago, v.confirmado AS Confirmado
FROM ventas v
INNER JOIN cajas c ON c.id_caja = v.id_caja
LEFT JOIN empleados e ON e.id_empleado = v.id_empleado
LEFT JOIN instalaciones i ON i.id_instalacion = v.id_instalacion
LEFT JOIN posiciones p ON p.id_posicion = i.id_posicion
GO
CREATE TABLE VentasManuales (
    id_caja int NOT NULL,
    id_empleado int NOT NULL,
    id_instalacion int NOT NULL,
    importe int NOT NULL,
    fecha date NOT NULL,
    hora time NOT NULL
)
GO
CREATE TABLE StatusMaquinas (
    BancaId int NOT NULL,
    InstalacionId int NOT NULL,
    DiasSinRecaudar int NOT NULL,
    PRIMARY KEY (BancaId, InstalacionId)
)
GO
CREATE PROCEDURE InsertarCaja_2 @id_caja int OUTPUT, @fechahora_apertura datetime, @estado_caja int,
    @abierta_por int, @id_banca int
AS
INSERT INTO cajas (id_banca, fechahora_apertura, estado_caja, abierta_por, total_venta, TotalVentas, TotalPagos)
VALUES (@id_banca, @fechahora_apertura, @estado_caja, @abierta_por, 0, 0, 0);
SET @id_caja = SCOPE_IDENTITY();
GO
CREATE PROCEDURE ActualizarCaja2 @fechahora_cierre datetime, @total_venta int, @estado_caja int, @cerrada_por int,
    @link_resumen nvarchar(200), @id_caja int, @total_ventas int, @total_pagos int
AS
UPDATE cajas SET fechahora_cierre = @fechahora_cierre, total_venta = @total_venta, estado_caja = @estado_caja,
    cerrada_por = @cerrada_por, link_resumen = @link_resumen, TotalVentas = @total_ventas, TotalPagos = @total_pagos
WHERE id_caja = @id_caja;
GO
CREATE PROCEDURE TotalVentas @caja int, @banca int
AS
SELECT SUM(importe) FROM ventas WHERE id_caja = @caja;
GO
CREATE PROCEDURE uspCajasPotOGoldTPV @FechaDesde date, @FechaHasta date, @BancaId int,
    @CajaIdDesde int = NULL, @CajaIdHasta int = NULL
AS
SELECT id_banca AS BancaId, id_caja AS CajaId, fechahora_apertura AS FechaApertura, estado_caja AS Estado,
       TotalVentas, TotalPagos, total_venta AS TotalCaja
FROM cajas
WHERE id_banca = @BancaId AND CAST(fechahora_apertura AS date) BETWEEN @FechaDesde AND @FechaHasta
  AND (@CajaIdDesde IS NULL OR id_caja >= @CajaIdDesde) AND (@CajaIdHasta IS NULL OR id_caja <= @CajaIdHasta)
ORDER BY id_caja;
GO
CREATE PROCEDURE uspTotalCajasPotOGoldTPV @FechaDesde date, @FechaHasta date, @BancaId int,
    @CajaIdDesde int = NULL, @CajaIdHasta int = NULL
AS
SELECT SUM(total_venta) AS Total
FROM cajas
WHERE id_banca = @BancaId AND CAST(fechahora_apertura AS date) BETWEEN @FechaDesde AND @FechaHasta
  AND (@CajaIdDesde IS NULL OR id_caja >= @CajaIdDesde) AND (@CajaIdHasta IS NULL OR id_caja <= @CajaIdHasta);
GO
