-- Arrendamiento: schema, procedures, function and seed rows of one company database.
-- Run the same script into every company database (ArrendamientoAT, ArrendamientoLM, ArrendamientoJR,
-- DESARROLLOS_DEMO, BienesRaicesBRM, arrendamientoHP). Seed login: Usuario ADMIN, Password 1234.

-- Users, issuer and its settings

CREATE TABLE TbaUsuarios (
    IdUsuario int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Usuario nvarchar(50) NOT NULL,
    Password nvarchar(50) NOT NULL
)
GO

CREATE TABLE TbaSucursales (
    IdSucursal int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(100) NOT NULL
)
GO

CREATE TABLE TbaParametros (
    RFC nvarchar(20) NOT NULL,
    Empresa nvarchar(300) NOT NULL,
    CP nvarchar(5) NOT NULL,
    c_RegimenFiscal nvarchar(3) NULL,
    IvaManejar decimal(18,2) NOT NULL,
    RutaCFD nvarchar(500) NOT NULL,
    RutaPDF nvarchar(500) NOT NULL,
    RutaCFDI nvarchar(500) NOT NULL,
    RutaErrores nvarchar(500) NOT NULL,
    LeyendaDocumento nvarchar(500) NULL,
    IdSucursal int NOT NULL
)
GO

CREATE TABLE TbaParametrosSeries (
    IdSerie int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Serie nvarchar(25) NOT NULL,
    TipoDoc int NOT NULL,
    FolioInicial int NOT NULL,
    FolioFinal int NOT NULL,
    FolioActual int NOT NULL,
    Bloqueado bit NOT NULL
)
GO

CREATE TABLE TbaParametrosCer (
    RutaCertificado nvarchar(500) NOT NULL,
    Rutakey nvarchar(500) NOT NULL,
    RutaLlavePrivada nvarchar(500) NOT NULL
)
GO

CREATE TABLE TbaServidorEmail (
    Host nvarchar(200) NULL,
    UserName nvarchar(200) NULL,
    Password nvarchar(200) NULL,
    Puerto nvarchar(10) NULL
)
GO

-- Clients and properties

CREATE TABLE TbaCliente (
    IdCliente int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RFC nvarchar(20) NULL,
    Cliente nvarchar(300) NULL,
    RegimenCapital nvarchar(100) NULL,
    RazonSocial nvarchar(300) NULL,
    Direccion nvarchar(300) NULL,
    NumInt nvarchar(20) NULL,
    NumExt nvarchar(20) NULL,
    Ciudad nvarchar(100) NULL,
    Estado nvarchar(100) NULL,
    Pais nvarchar(100) NULL,
    Municipio nvarchar(100) NULL,
    Colonia nvarchar(100) NULL,
    CP nvarchar(5) NULL,
    Tel nvarchar(30) NULL,
    CtaBancaria nvarchar(50) NULL,
    Banco nvarchar(100) NULL,
    MetodoPago nvarchar(100) NULL,
    RegimenFiscalReceptor nvarchar(3) NULL,
    Email nvarchar(200) NULL,
    Email2 nvarchar(200) NULL,
    Email3 nvarchar(200) NULL
)
GO

CREATE TABLE TbaInmueblesDomicilio (
    Idinmueble int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ClaveCatastral nvarchar(150) NULL,
    Domicilio nvarchar(500) NULL
)
GO

-- Invoices as entered, and as issued

CREATE TABLE TbaFacturacionServiciosDetallada (
    IdFacturacionServicioDetallada int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdCliente int NOT NULL,
    Fecha datetime NOT NULL,
    SubTotal decimal(18,2) NULL,
    Iva decimal(18,2) NULL,
    Total decimal(18,2) NULL,
    Saldo decimal(18,2) NULL,
    Condicion nvarchar(50) NULL,
    ManIva bit NULL,
    ManRetISR bit NULL,
    ManRetIva bit NULL,
    c_UsoCFDI nvarchar(4) NULL,
    c_FormaPago nvarchar(3) NULL,
    c_metodoPago nvarchar(3) NULL,
    IdInmueble int NULL,
    c_Moneda nvarchar(3) NULL,
    TipoC decimal(18,6) NULL,
    c_TipoRelacion nvarchar(2) NULL,
    Folio nvarchar(50) NULL,
    Status nvarchar(20) NULL
)
GO

CREATE TABLE TbaFacturacionServiciosDetalladaDetalle (
    IdDetalle int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdFacturacionServicioDetallada int NOT NULL,
    Cantidad decimal(18,6) NOT NULL,
    Concepto nvarchar(1000) NULL,
    Precio decimal(18,6) NOT NULL,
    Importe decimal(18,2) NOT NULL,
    Impuesto decimal(18,2) NOT NULL,
    ClaveProdServ nvarchar(8) NULL,
    Unidad nvarchar(20) NULL
)
GO

CREATE TABLE TbaFacturasSAT (
    IdFacturaSAT int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RFC nvarchar(20) NULL,
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    FechaHora datetime NULL,
    Monto decimal(18,2) NULL,
    Impuesto decimal(18,2) NULL,
    Estado int NOT NULL,
    Efecto nvarchar(1) NULL,
    IdCliente int NULL,
    Fecha datetime NULL,
    IdFacturacion int NULL,
    ArchivoTimbrar nvarchar(500) NULL,
    ArchivoPDF nvarchar(500) NULL,
    LeyendaComprobante nvarchar(500) NULL,
    ArchivoErrores nvarchar(500) NULL,
    ArchivoCFD nvarchar(500) NULL,
    MetodoPago nvarchar(3) NULL,
    CtaBancaria nvarchar(50) NULL,
    Banco nvarchar(100) NULL,
    VersionXML nvarchar(10) NULL
)
GO

CREATE TABLE TbaFacturasSATCFDI (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    Version nvarchar(10) NULL,
    UUID nvarchar(36) NULL,
    FechaTimbrado datetime NULL,
    SelloCFD nvarchar(max) NULL,
    SelloSAT nvarchar(max) NULL,
    NoCertificadoSAT nvarchar(20) NULL,
    CadenaOriginalCom nvarchar(max) NULL,
    RfcProvCertif nvarchar(20) NULL,
    TipoDoc int NOT NULL DEFAULT 1
)
GO

CREATE TABLE TbaFacturasSATCertificado (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    CadenaOriginal nvarchar(max) NULL,
    SelloDigital nvarchar(max) NULL
)
GO

CREATE TABLE TbafacturasSAT_UUIDR (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    UUID nvarchar(36) NOT NULL
)
GO

-- CFDI 4.0 parts of each issued invoice, keyed by Serie and Folio

CREATE TABLE cfdiComprobante (
    Version nvarchar(10) NOT NULL,
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    Fecha datetime NOT NULL,
    FormaPago nvarchar(3) NULL,
    NoCertificado nvarchar(20) NULL,
    CondicionesDePago nvarchar(1000) NULL,
    Subtotal decimal(18,2) NOT NULL,
    Descuento decimal(18,2) NULL,
    Moneda nvarchar(3) NOT NULL,
    TipoCambio decimal(18,6) NULL,
    Total decimal(18,2) NOT NULL,
    TipoComprobante nvarchar(1) NOT NULL,
    MetodoPago nvarchar(3) NULL,
    LugarExpedicion nvarchar(5) NOT NULL,
    Observacion nvarchar(1000) NULL
)
GO

CREATE TABLE cfdiRelacionados (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    TipoRelacion nvarchar(2) NOT NULL
)
GO

CREATE TABLE cfdiRelacionado (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    UUID nvarchar(36) NOT NULL
)
GO

CREATE TABLE cfdiEmisor (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    RFC nvarchar(20) NOT NULL,
    Nombre nvarchar(300) NOT NULL,
    RegimenFiscal nvarchar(3) NOT NULL
)
GO

CREATE TABLE cfdiReceptor (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    RFC nvarchar(20) NULL,
    Nombre nvarchar(300) NULL,
    UsoCFDI nvarchar(4) NULL,
    IdCliente int NULL,
    RegimenFiscalReceptor nvarchar(3) NULL,
    DomicilioFiscalReceptor nvarchar(5) NULL
)
GO

CREATE TABLE cfdiConceptos (
    IdConcepto int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    ClaveProdServ nvarchar(8) NULL,
    Cantidad decimal(18,6) NULL,
    NoIdentificacion nvarchar(100) NULL,
    ClaveUnidad nvarchar(20) NULL,
    Unidad nvarchar(20) NULL,
    Descripcion nvarchar(1000) NULL,
    ValorUnitario decimal(18,6) NULL,
    Importe decimal(18,2) NULL,
    Base1 decimal(18,2) NULL,
    Impuesto1 nvarchar(3) NULL,
    TipoFactor1 nvarchar(10) NULL,
    TasaOCuota1 decimal(18,6) NULL,
    Importe1 decimal(18,2) NULL,
    Base3 decimal(18,2) NULL,
    Impuesto3 nvarchar(3) NULL,
    TipoFactor3 nvarchar(10) NULL,
    TasaOCuota3 decimal(18,6) NULL,
    Importe3 decimal(18,2) NULL,
    Base4 decimal(18,2) NULL,
    Impuesto4 nvarchar(3) NULL,
    TipoFactor4 nvarchar(10) NULL,
    TasaOCuota4 decimal(18,6) NULL,
    Importe4 decimal(18,2) NULL,
    ClaveCatastral nvarchar(150) NULL
)
GO

CREATE TABLE cfdiTraslados (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    Impuesto nvarchar(3) NOT NULL,
    TipoFactor nvarchar(10) NOT NULL,
    TasaOCuota decimal(18,6) NULL,
    Importe decimal(18,2) NULL,
    Base decimal(18,2) NULL
)
GO

CREATE TABLE cfdiRetenciones (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    Impuesto nvarchar(3) NOT NULL,
    Importe decimal(18,2) NOT NULL
)
GO

CREATE TABLE cfdiTotalImpuestosTrasladados (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    TotalImpuestosTrasladados decimal(18,2) NULL
)
GO

CREATE TABLE cfdiTotalImpuestosRetenidos (
    Serie nvarchar(25) NOT NULL,
    Folio int NOT NULL,
    TotalImpuestosRetenidos decimal(18,2) NULL
)
GO

-- Catalogues (TbaMetodosPagos holds the SAT forma de pago keys)

CREATE TABLE TbaMetodosPagos (
    clave nvarchar(3) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(100) NOT NULL
)
GO

CREATE TABLE c_UsoCFDI (
    c_UsoCFDI nvarchar(4) NOT NULL PRIMARY KEY,
    Descripción nvarchar(200) NOT NULL
)
GO

CREATE TABLE c_FormaPago (
    c_FormaPago nvarchar(3) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(100) NOT NULL
)
GO

CREATE TABLE c_metodoPago (
    c_metodoPago nvarchar(3) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(100) NOT NULL
)
GO

CREATE TABLE c_Moneda (
    c_Moneda nvarchar(3) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(100) NOT NULL
)
GO

CREATE TABLE c_ClaveUnidad (
    c_ClaveUnidad nvarchar(20) NOT NULL PRIMARY KEY,
    Nombre nvarchar(200) NOT NULL
)
GO

CREATE TABLE c_ClaveProdServ (
    c_ClaveProdServ nvarchar(8) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(300) NOT NULL
)
GO

CREATE TABLE c_RegimenFiscal (
    c_RegimenFiscal nvarchar(3) NOT NULL PRIMARY KEY,
    Descripcion nvarchar(200) NOT NULL
)
GO

CREATE TABLE c_Estados (
    c_Estado nvarchar(3) NOT NULL PRIMARY KEY,
    Estado nvarchar(100) NOT NULL
)
GO

CREATE TABLE c_codigoPostal (
    c_codigoPostal nvarchar(5) NOT NULL PRIMARY KEY,
    c_Estado nvarchar(3) NOT NULL
)
GO

-- Procedures and function

CREATE PROCEDURE SP_CatalogoClientes
AS
BEGIN
    SELECT IdCliente, CAST(IdCliente AS nvarchar(10)) AS Codigo, RFC, Cliente, Direccion, Ciudad, CP
    FROM TbaCliente
    ORDER BY Cliente
END
GO

CREATE PROCEDURE SP_CatalogoFacturas
AS
BEGIN
    SELECT f.IdFacturaSAT, f.Serie, f.Folio, f.Fecha, c.Cliente, cp.Total,
        CASE WHEN f.Estado = 1 THEN N'VIGENTE' ELSE N'CANCELADA' END AS Estado, f.IdCliente
    FROM TbaFacturasSAT f INNER JOIN TbaCliente c
        ON f.IdCliente = c.IdCliente LEFT JOIN cfdiComprobante cp
        ON cp.Serie = f.Serie AND cp.Folio = f.Folio
    ORDER BY f.IdFacturaSAT DESC
END
GO

-- The client's forma de pago key: TbaCliente.MetodoPago holds the TbaMetodosPagos description;
-- '99' (Por definir) when it has none.
CREATE FUNCTION dbo.c_MetodoDePago (@IdCliente int)
RETURNS nvarchar(3)
AS
BEGIN
    RETURN (SELECT ISNULL(MAX(m.clave), '99')
            FROM TbaCliente c INNER JOIN TbaMetodosPagos m
                ON m.Descripcion = c.MetodoPago
            WHERE c.IdCliente = @IdCliente)
END
GO

-- Seed rows

INSERT INTO TbaUsuarios (Usuario, Password) VALUES (N'ADMIN', N'1234')
INSERT INTO TbaSucursales (Descripcion) VALUES (N'MATRIZ')
INSERT INTO TbaParametros (RFC, Empresa, CP, c_RegimenFiscal, IvaManejar, RutaCFD, RutaPDF, RutaCFDI, RutaErrores, LeyendaDocumento, IdSucursal)
    VALUES (N'EKU9003173C9', N'EMPRESA DE PRUEBA', N'06000', N'601', 16, N'C:\XML\' + DB_NAME() + N'\CFD\', N'C:\XML\' + DB_NAME() + N'\PDF\',
        N'C:\XML\' + DB_NAME() + N'\CFDI\', N'C:\XML\' + DB_NAME() + N'\Errores\',
        N'Este documento es una representación impresa de un CFDI', 1)
INSERT INTO TbaParametrosSeries (Serie, TipoDoc, FolioInicial, FolioFinal, FolioActual, Bloqueado) VALUES (N'A', 1, 1, 1000, 1, 0)
INSERT INTO TbaParametrosCer (RutaCertificado, Rutakey, RutaLlavePrivada)
    VALUES (N'C:\XML\CSD\CSD_Prueba.cer', N'C:\XML\CSD\CSD_Prueba.key', N'C:\XML\CSD\CSD_Prueba.txt')
INSERT INTO TbaServidorEmail (Host, UserName, Password, Puerto) VALUES (N'127.0.0.1', N'facturacion@arrendamiento.example', N'smtp4dev', N'2525')
GO

INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'01', N'Efectivo')
INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'02', N'Cheque nominativo')
INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'03', N'Transferencia electrónica de fondos')
INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'04', N'Tarjeta de crédito')
INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'28', N'Tarjeta de débito')
INSERT INTO TbaMetodosPagos (clave, Descripcion) VALUES (N'99', N'Por definir')

INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'01', N'Efectivo')
INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'02', N'Cheque nominativo')
INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'03', N'Transferencia electrónica de fondos')
INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'04', N'Tarjeta de crédito')
INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'28', N'Tarjeta de débito')
INSERT INTO c_FormaPago (c_FormaPago, Descripcion) VALUES (N'99', N'Por definir')

INSERT INTO c_UsoCFDI (c_UsoCFDI, Descripción) VALUES (N'G01', N'Adquisición de mercancías')
INSERT INTO c_UsoCFDI (c_UsoCFDI, Descripción) VALUES (N'G03', N'Gastos en general')
INSERT INTO c_UsoCFDI (c_UsoCFDI, Descripción) VALUES (N'S01', N'Sin efectos fiscales')

INSERT INTO c_metodoPago (c_metodoPago, Descripcion) VALUES (N'PUE', N'Pago en una sola exhibición')
INSERT INTO c_metodoPago (c_metodoPago, Descripcion) VALUES (N'PPD', N'Pago en parcialidades o diferido')

INSERT INTO c_Moneda (c_Moneda, Descripcion) VALUES (N'MXN', N'Peso Mexicano')
INSERT INTO c_Moneda (c_Moneda, Descripcion) VALUES (N'USD', N'Dolar americano')

INSERT INTO c_ClaveUnidad (c_ClaveUnidad, Nombre) VALUES (N'E48', N'Unidad de servicio')
INSERT INTO c_ClaveUnidad (c_ClaveUnidad, Nombre) VALUES (N'ACT', N'Actividad')
INSERT INTO c_ClaveUnidad (c_ClaveUnidad, Nombre) VALUES (N'MON', N'Mes')
INSERT INTO c_ClaveUnidad (c_ClaveUnidad, Nombre) VALUES (N'H87', N'Pieza')

INSERT INTO c_ClaveProdServ (c_ClaveProdServ, Descripcion) VALUES (N'01010101', N'No existe en el catálogo')
INSERT INTO c_ClaveProdServ (c_ClaveProdServ, Descripcion) VALUES (N'80131500', N'Alquiler y arrendamiento de propiedades y edificaciones')
INSERT INTO c_ClaveProdServ (c_ClaveProdServ, Descripcion) VALUES (N'80131502', N'Arrendamiento de instalaciones comerciales o industriales')

INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'601', N'General de Ley Personas Morales')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'603', N'Personas Morales con Fines no Lucrativos')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'605', N'Sueldos y Salarios e Ingresos Asimilados a Salarios')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'606', N'Arrendamiento')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'612', N'Personas Físicas con Actividades Empresariales y Profesionales')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'616', N'Sin obligaciones fiscales')
INSERT INTO c_RegimenFiscal (c_RegimenFiscal, Descripcion) VALUES (N'626', N'Régimen Simplificado de Confianza')

INSERT INTO c_Estados (c_Estado, Estado) VALUES (N'CMX', N'Ciudad de México')
INSERT INTO c_Estados (c_Estado, Estado) VALUES (N'JAL', N'Jalisco')
INSERT INTO c_Estados (c_Estado, Estado) VALUES (N'NLE', N'Nuevo León')
INSERT INTO c_Estados (c_Estado, Estado) VALUES (N'HID', N'Hidalgo')

INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'06000', N'CMX')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'06600', N'CMX')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'03100', N'CMX')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'44100', N'JAL')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'44600', N'JAL')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'64000', N'NLE')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'66220', N'NLE')
INSERT INTO c_codigoPostal (c_codigoPostal, c_Estado) VALUES (N'42000', N'HID')
GO

INSERT INTO TbaCliente (RFC, Cliente, RegimenCapital, RazonSocial, Direccion, NumInt, NumExt, Ciudad, Estado, Pais, Municipio, Colonia, CP, Tel,
        CtaBancaria, Banco, MetodoPago, RegimenFiscalReceptor, Email)
    VALUES (N'URE180429TM6', N'UNIVERSIDAD ROBOTICA ESPAÑOLA', N'SA DE CV', N'UNIVERSIDAD ROBOTICA ESPAÑOLA SA DE CV', N'AV. PASEO DE LA REFORMA', N'', N'250',
        N'CIUDAD DE MEXICO', N'Ciudad de México', N'MEXICO', N'CUAUHTEMOC', N'JUAREZ', N'06600', N'5555555555',
        N'', N'', N'Transferencia electrónica de fondos', N'601', N'cliente@example.com')
INSERT INTO TbaCliente (RFC, Cliente, RegimenCapital, RazonSocial, Direccion, NumInt, NumExt, Ciudad, Estado, Pais, Municipio, Colonia, CP, Tel,
        CtaBancaria, Banco, MetodoPago, RegimenFiscalReceptor)
    VALUES (N'MASO451221PM4', N'MARIA OLIVIA MARTINEZ SAGAZ', N'', N'MARIA OLIVIA MARTINEZ SAGAZ', N'AV. JUAREZ', N'2', N'100',
        N'GUADALAJARA', N'Jalisco', N'MEXICO', N'GUADALAJARA', N'CENTRO', N'44100', N'3333333333',
        N'', N'', N'Efectivo', N'612')

INSERT INTO TbaInmueblesDomicilio (ClaveCatastral, Domicilio) VALUES (N'001-002-003', N'AV. MADERO 10, LOCAL 3, CENTRO, CIUDAD DE MEXICO')
GO
