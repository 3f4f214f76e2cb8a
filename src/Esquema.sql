-- Tables that RensaTra reads. The program's own database (CadenaConex) uses swnomtip,
-- Ds_GestionPago_Empresa and Ds_GestionPago_Format; each company's payroll database
-- (CadenaConexSucursal) uses the others. Loading the whole file into both is harmless.

-- Payroll types, and the database that holds each type's company.
CREATE TABLE swnomtip (CODTIP int PRIMARY KEY, DESCRIP varchar(60));
CREATE TABLE Ds_GestionPago_Empresa (CODTIP int PRIMARY KEY, BASEDATOS varchar(60));

-- Receipt formats: 1 nómina, 2 vacaciones, 3 utilidades; any other code prints Recibos\Recibo_<ficha>.txt.
CREATE TABLE Ds_GestionPago_Format (CodFormat int PRIMARY KEY, Descrip varchar(60), Header varchar(1000), Footer varchar(1000), Activo int);

-- Closed payrolls and their lines (TIPCON A earning, D deduction; IMPDET S printable).
CREATE TABLE swnomhmv (CODNOM int PRIMARY KEY, DESCRIP varchar(60), STATUS varchar(1), DPERIODO_INI datetime, DPERIODO_FIN datetime, DFECHAPAGO datetime, DFECHA datetime);
CREATE TABLE swnommdt (CODNOM int, Ficha varchar(10), DESCRIP varchar(60), UNIDAD varchar(1), VALOR decimal(12,2), TIPCON varchar(1), MONTO decimal(14,2), IMPDET varchar(1));

-- Workers, and the names of their position, department, bank and branch.
CREATE TABLE swnomtra (FICHA varchar(10) PRIMARY KEY, CEDULA varchar(15), NOMBRE varchar(80), FECHAINGRESO datetime, SUELDO decimal(14,2), CODCARGO varchar(10), CODDIR varchar(10), CODBANCOB varchar(10), CUENTACOB varchar(30), CODSUC varchar(10), EMAIL varchar(100));
CREATE TABLE swnomcar (CODCARGO varchar(10) PRIMARY KEY, DESCRIP varchar(60));
CREATE TABLE swnomdir (CODDIR varchar(10) PRIMARY KEY, DESCRIP varchar(60));
CREATE TABLE swnomban (CODBAN varchar(10) PRIMARY KEY, DESCRIP varchar(60));
CREATE TABLE swnomsuc (CODSUC varchar(10) PRIMARY KEY, DESCRIP varchar(80), DESCRIPD1 varchar(200));

-- Per payroll and worker: accumulated days, accrued amount and the vacation dates.
CREATE TABLE swnomacu (CODNOM int, FICHA varchar(10), DIAS int, DEVENGADO decimal(14,2), FSALIDA datetime, FFINAL datetime, FREINTEGRO datetime);
