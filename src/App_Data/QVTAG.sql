-- QVTAG: schema and reference data of the hotel registry (SQL Server, T-SQL).

CREATE TABLE dbo.QV_Paises (
    Id_Pais INT IDENTITY(1,1) PRIMARY KEY,
    Pais NVARCHAR(100) NOT NULL,
    Nacional BIT NOT NULL
);
GO
CREATE TABLE dbo.QV_CiudadHtl (
    Id_Ciudad_Htl INT IDENTITY(1,1) PRIMARY KEY,
    Ciudad NVARCHAR(100) NOT NULL,
    Id_Pais INT NOT NULL
);
GO
CREATE TABLE dbo.QV_Usuarios (
    Id_Usuario INT IDENTITY(1,1) PRIMARY KEY,
    Nombre NVARCHAR(100) NOT NULL,
    Apellido NVARCHAR(100) NOT NULL
);
GO
CREATE TABLE dbo.QV_ListadoHoteles (
    ID_Hoteles INT IDENTITY(1,1) PRIMARY KEY,
    Nombre NVARCHAR(200) NULL,
    Razon_Social NVARCHAR(200) NULL,
    Rif NVARCHAR(20) NULL,
    DireccionFisica NVARCHAR(500) NULL,
    DireccionFiscal NVARCHAR(500) NULL,
    Id_CiudadHtl INT NULL,
    Telefono1 NVARCHAR(50) NULL,
    Telefono2 NVARCHAR(50) NULL,
    Correo_1 NVARCHAR(100) NULL,
    Correo_2 NVARCHAR(100) NULL,
    Web NVARCHAR(200) NULL,
    Facebook NVARCHAR(200) NULL,
    Twitter NVARCHAR(200) NULL,
    Instagram NVARCHAR(200) NULL,
    Whatsapp NVARCHAR(50) NULL,
    Cadena NVARCHAR(100) NULL,
    CreadoPor INT NULL,
    Activo BIT NULL,
    Nacional BIT NULL,
    Fecha_Registro DATETIME NULL
);
GO
CREATE TABLE dbo.QV_HtlContactos (
    Id_HtlContactos INT IDENTITY(1,1) PRIMARY KEY,
    Id_Hoteles INT NOT NULL,
    Nombres NVARCHAR(100) NULL,
    Apellidos NVARCHAR(100) NULL,
    Telefono NVARCHAR(50) NULL,
    Email NVARCHAR(100) NULL,
    Cargo NVARCHAR(100) NULL,
    Registro INT NULL,
    Activo BIT NULL
);
GO
CREATE TABLE dbo.QV_IVA (
    id_iva INT NOT NULL PRIMARY KEY,
    ValorIVA DECIMAL(5,2) NOT NULL,
    Estatus BIT NOT NULL
);
GO
CREATE TABLE dbo.QV_Monedas (
    Id_Moneda INT NOT NULL PRIMARY KEY,
    Codigo NVARCHAR(10) NOT NULL,
    Moneda NVARCHAR(50) NOT NULL
);
GO
CREATE TABLE dbo.QV_HtlTarifa (
    Id_Tarifa INT IDENTITY(1,1) PRIMARY KEY,
    Id_Hoteles INT NOT NULL,
    Id_Moneda INT NULL,
    Monto DECIMAL(18,2) NOT NULL,
    Observacion NVARCHAR(500) NULL,
    Activo BIT NULL,
    Registro INT NULL,
    Id_Iva INT NULL,
    FechaRegistro DATETIME NULL
);
GO

INSERT INTO dbo.QV_Paises (Pais, Nacional) VALUES ('Venezuela', 1);
INSERT INTO dbo.QV_Paises (Pais, Nacional) VALUES ('Colombia', 0);
INSERT INTO dbo.QV_Paises (Pais, Nacional) VALUES ('Panama', 0);
GO
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Caracas', 1);
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Maracaibo', 1);
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Valencia', 1);
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Bogota', 2);
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Cartagena', 2);
INSERT INTO dbo.QV_CiudadHtl (Ciudad, Id_Pais) VALUES ('Ciudad de Panama', 3);
GO
INSERT INTO dbo.QV_Usuarios (Nombre, Apellido) VALUES ('Ana', 'Perez');
INSERT INTO dbo.QV_Usuarios (Nombre, Apellido) VALUES ('Luis', 'Gomez');
GO
INSERT INTO dbo.QV_IVA (id_iva, ValorIVA, Estatus) VALUES (1, 16.00, 1);
INSERT INTO dbo.QV_IVA (id_iva, ValorIVA, Estatus) VALUES (2, 8.00, 1);
INSERT INTO dbo.QV_IVA (id_iva, ValorIVA, Estatus) VALUES (3, 12.00, 0);
GO
INSERT INTO dbo.QV_Monedas (Id_Moneda, Codigo, Moneda) VALUES (7, 'USD', 'Dolar');
INSERT INTO dbo.QV_Monedas (Id_Moneda, Codigo, Moneda) VALUES (43, 'VES', 'Bolivar');
INSERT INTO dbo.QV_Monedas (Id_Moneda, Codigo, Moneda) VALUES (1, 'EUR', 'Euro');
GO
