-- Sample data for the stand-in databases, loaded by servicios.sh after the schema: the program's
-- own database (rensatra) gets the payroll types, their companies and the receipt formats; the
-- two company databases (empresa1, empresa2) get closed payrolls, workers and their lines.
SELECT current_database() = 'rensatra' AS propia, current_database() = 'empresa1' AS empresa1 \gset

\if :propia
INSERT INTO swnomtip VALUES (1, 'NÓMINA QUINCENAL - EMPRESA UNO'), (2, 'NÓMINA SEMANAL - EMPRESA DOS');
INSERT INTO Ds_GestionPago_Empresa VALUES (1, 'empresa1'), (2, 'empresa2');
INSERT INTO Ds_GestionPago_Format VALUES
 (1, 'RECIBO DE PAGO DE NÓMINA', 'RECIBO DE PAGO', 'EL TRABAJADOR DECLARA HABER RECIBIDO CONFORME LAS CANTIDADES INDICADAS.', 1),
 (2, 'RECIBO DE VACACIONES', 'RECIBO DE VACACIONES', 'DISFRUTE DE VACACIONES SEGÚN LA LEY DEL TRABAJO.', 1),
 (3, 'RECIBO DE UTILIDADES', 'RECIBO DE UTILIDADES', 'PARTICIPACIÓN EN LOS BENEFICIOS DEL EJERCICIO.', 1),
 (4, 'RECIBO EN TEXTO', '', '', 0);

\elif :empresa1
INSERT INTO swnomsuc VALUES ('01', 'COMERCIAL EMPRESA UNO, C.A.', 'RIF J-00000001-0. AV. PRINCIPAL, CARACAS');
INSERT INTO swnomcar VALUES ('C1', 'ANALISTA'), ('C2', 'VENDEDOR');
INSERT INTO swnomdir VALUES ('D1', 'ADMINISTRACIÓN'), ('D2', 'VENTAS');
INSERT INTO swnomban VALUES ('B1', 'BANCO UNO'), ('B2', 'BANCO DOS');
INSERT INTO swnomtra VALUES
 ('0001', 'V-11111111', 'ANA PÉREZ', '2019-03-01', 1500.00, 'C1', 'D1', 'B1', '0101-0000-11-1111111111', '01', 'ana@empresa1.example'),
 ('0002', 'V-22222222', 'JOSÉ DÍAZ', '2021-07-15', 1200.00, 'C2', 'D2', 'B2', '0102-0000-22-2222222222', '01', 'jose@empresa1.example'),
 ('0003', 'V-33333333', 'LUIS ROJAS', '2023-01-10', 1000.00, 'C2', 'D2', 'B1', '0101-0000-33-3333333333', '01', '');
INSERT INTO swnomhmv VALUES
 (1, 'PRIMERA QUINCENA DE ENERO 2026', 'C', '2026-01-01', '2026-01-15', '2026-01-15', '2026-01-15 18:30'),
 (2, 'SEGUNDA QUINCENA DE ENERO 2026', 'C', '2026-01-16', '2026-01-31', '2026-01-31', '2026-01-31 23:10'),
 (3, 'VACACIONES FEBRERO 2026', 'C', '2026-02-01', '2026-02-28', '2026-02-10', '2026-02-10 09:00'),
 (4, 'UTILIDADES 2025', 'C', '2025-01-01', '2025-12-31', '2026-03-01', '2026-03-01 11:45');
INSERT INTO swnommdt
 SELECT n.codnom, t.ficha, l.descrip, l.unidad, l.valor, l.tipcon, round(l.monto * t.sueldo / 1500, 2), l.impdet
 FROM (VALUES (1), (2)) n(codnom), swnomtra t,
 (VALUES ('SUELDO QUINCENA', 'D', 15, 'A', 750.00, 'S'), ('BONO DE ALIMENTACIÓN', 'M', 100, 'A', 100.00, 'S'),
         ('HORAS EXTRA', 'H', 1, 'A', 37.50, 'S'), ('SEGURO SOCIAL', 'P', 4, 'D', 30.00, 'S'),
         ('VIVIENDA', 'P', 1, 'D', 7.50, 'S'), ('APORTE PATRONAL', 'P', 9, 'A', 67.50, 'N')) l(descrip, unidad, valor, tipcon, monto, impdet);
INSERT INTO swnommdt
 SELECT 3, ficha, 'BONO VACACIONAL', 'D', 15, 'A', round(sueldo / 2, 2), 'S' FROM swnomtra
 UNION ALL SELECT 3, ficha, 'SEGURO SOCIAL', 'P', 4, 'D', round(sueldo / 50, 2), 'S' FROM swnomtra
 UNION ALL SELECT 4, ficha, 'UTILIDADES', 'D', 60, 'A', sueldo * 2, 'S' FROM swnomtra
 UNION ALL SELECT 4, ficha, 'INCE', 'P', 0.5, 'D', sueldo / 100, 'S' FROM swnomtra;
INSERT INTO swnomacu
 SELECT h.codnom, t.ficha, 15 * h.codnom, t.sueldo * h.codnom, '2026-02-01', '2026-02-15', '2026-02-16' FROM swnomhmv h, swnomtra t;

\else
INSERT INTO swnomsuc VALUES ('01', 'INDUSTRIAS EMPRESA DOS, S.A.', 'RIF J-00000002-0. ZONA INDUSTRIAL, VALENCIA');
INSERT INTO swnomcar VALUES ('C1', 'OPERADOR');
INSERT INTO swnomdir VALUES ('D1', 'PLANTA');
INSERT INTO swnomban VALUES ('B1', 'BANCO UNO');
INSERT INTO swnomtra VALUES ('0101', 'V-44444444', 'MARÍA LÓPEZ', '2020-05-04', 900.00, 'C1', 'D1', 'B1', '0101-0000-44-4444444444', '01', 'maria@empresa2.example');
INSERT INTO swnomhmv VALUES (101, 'SEMANA 1 DE ENERO 2026', 'C', '2026-01-05', '2026-01-11', '2026-01-11', '2026-01-11 17:00');
INSERT INTO swnommdt VALUES (101, '0101', 'SUELDO SEMANAL', 'D', 7, 'A', 210.00, 'S'), (101, '0101', 'SEGURO SOCIAL', 'P', 4, 'D', 8.40, 'S');
INSERT INTO swnomacu VALUES (101, '0101', 7, 210.00, '2026-06-01', '2026-06-15', '2026-06-16');
\endif
