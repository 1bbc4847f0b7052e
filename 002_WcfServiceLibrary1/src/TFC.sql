-- Esquema de la base de datos TFC y datos de ejemplo para un primer arranque.

CREATE TABLE Departamento (
    Cod_dep INT NOT NULL PRIMARY KEY,
    Nombre NVARCHAR(50) NOT NULL
);

CREATE TABLE Empleado (
    Cod_emp INT NOT NULL PRIMARY KEY,
    Nombre NVARCHAR(50) NOT NULL,
    Apellidos NVARCHAR(100),
    Email NVARCHAR(100),
    Cod_dept INT NOT NULL,
    Password NVARCHAR(50) NOT NULL
);

CREATE TABLE JefeDepartamento (
    Cod_emp INT NOT NULL,
    Cod_dept INT NOT NULL PRIMARY KEY
);

CREATE TABLE Proyecto (
    Cod_proyecto INT NOT NULL PRIMARY KEY,
    Nombre_proyecto NVARCHAR(100) NOT NULL,
    Cod_dep INT NOT NULL,
    Estado NVARCHAR(20) NOT NULL
);

CREATE TABLE JefeProyecto (
    Cod_emp INT NOT NULL,
    Cod_proyecto INT NOT NULL PRIMARY KEY
);

CREATE TABLE EmpleadoProyecto (
    Cod_emp INT NOT NULL,
    Cod_proyecto INT NOT NULL,
    PRIMARY KEY (Cod_emp, Cod_proyecto)
);

CREATE TABLE Tipos_Gasto (
    Codigo NVARCHAR(10) NOT NULL PRIMARY KEY,
    Denominacion NVARCHAR(50) NOT NULL,
    Descripcion NVARCHAR(200),
    Precio DECIMAL(10,2)
);

CREATE TABLE Hoja (
    id_hoja INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Cod_emp INT NOT NULL,
    Referencia INT NOT NULL,
    Localidad NVARCHAR(100),
    Motivo NVARCHAR(200),
    Pais NVARCHAR(50),
    Fecha_origen DATETIME,
    Fecha_destino DATETIME,
    Importe DECIMAL(10,2),
    Fecha_creada DATETIME,
    Cod_aprobada INT,
    Fecha_aprobacion DATETIME,
    Cod_autorizada INT,
    Fecha_autorizada DATETIME,
    Estado NVARCHAR(20),
    Motivo_rechazo NVARCHAR(200)
);

CREATE TABLE Gasto (
    id_gasto INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    cod_hoja INT NOT NULL,
    Pais NVARCHAR(50),
    Concepto NVARCHAR(10),
    Unidades INT,
    Importe DECIMAL(10,2),
    Total DECIMAL(10,2),
    Fecha DATETIME
);

CREATE TABLE Hoja_Adjunto (
    id_hoja INT NOT NULL PRIMARY KEY,
    archivo VARBINARY(MAX)
);

CREATE TABLE Festivos (
    Fecha DATETIME NOT NULL PRIMARY KEY
);

INSERT INTO Departamento VALUES (1, 'Desarrollo');
INSERT INTO Departamento VALUES (2, 'Comercial');

INSERT INTO Empleado VALUES (1, 'Ana García', 'García López', 'ana@tfc.example', 1, 'ana1');
INSERT INTO Empleado VALUES (2, 'Luis Pérez', 'Pérez Ruiz', 'luis@tfc.example', 1, 'luis2');
INSERT INTO Empleado VALUES (3, 'Marta Sanz', 'Sanz Gil', 'marta@tfc.example', 1, 'marta3');
INSERT INTO Empleado VALUES (4, 'Jorge Díaz', 'Díaz Mora', 'jorge@tfc.example', 2, 'jorge4');
INSERT INTO Empleado VALUES (5, 'Elena Ruiz', 'Ruiz Vega', 'elena@tfc.example', 2, 'elena5');

INSERT INTO JefeDepartamento VALUES (1, 1);
INSERT INTO JefeDepartamento VALUES (5, 2);

INSERT INTO Proyecto VALUES (100, 'Portal web', 1, 'Abierto');
INSERT INTO Proyecto VALUES (101, 'Migración de datos', 1, 'Cerrado');
INSERT INTO Proyecto VALUES (200, 'Feria de muestras', 2, 'Abierto');

INSERT INTO JefeProyecto VALUES (2, 100);

INSERT INTO EmpleadoProyecto VALUES (2, 100);
INSERT INTO EmpleadoProyecto VALUES (3, 100);
INSERT INTO EmpleadoProyecto VALUES (3, 101);
INSERT INTO EmpleadoProyecto VALUES (4, 200);

INSERT INTO Tipos_Gasto VALUES ('KM', 'Kilometraje', 'Desplazamiento en vehículo propio', 0.19);
INSERT INTO Tipos_Gasto VALUES ('DIE', 'Dieta', 'Manutención de un día', 26.67);
INSERT INTO Tipos_Gasto VALUES ('HOT', 'Hotel', 'Alojamiento por noche', 65.97);
INSERT INTO Tipos_Gasto VALUES ('TRA', 'Transporte', 'Billetes de tren, avión o autobús', 0);

INSERT INTO Festivos VALUES ('8/12/2026');
INSERT INTO Festivos VALUES ('25/12/2026');
