-- A tiny seed so that one can log in: two centres, one user of each group (password: usos),
-- the activities whose ids the code names, worker 2003 of centre 1 (which the "Sin monitor"
-- entry needs), a monitor per centre and a few subscribers.
USE SIDECU1;
INSERT INTO INSTALACIONES VALUES (1, 'Polideportivo Norte', 'NORTE'), (2, 'Piscina Sur', 'SUR');
INSERT INTO USUARIOS VALUES
  (1, 'TECNICO', 'usos', 0), (2, 'SALA', 'usos', 1), (3, 'AGUA', 'usos', 1),
  (4, 'ACTDIR', 'usos', 1), (5, 'INVITADO', 'usos', 1);
INSERT INTO USUARIOSINSTALACIONES VALUES (1, 1), (1, 2), (2, 1), (3, 1), (4, 1), (5, 1);
INSERT INTO GRUPOUSOS VALUES (1, 1), (2, 2), (3, 3), (4, 4);
INSERT INTO ACTIVIDADES VALUES
  (12, 'BAÑO PG', '0', 0), (13, 'BAÑO PP', '0', 0), (16, 'SALA LIBRE', '1', 0),
  (29, 'SALA', '1', 0), (30, 'SPA', '0', 0), (40, 'PILATES', '1', 2), (41, 'AQUAGYM', '0', 5),
  (42, 'SPINNING', '1', 1);
INSERT INTO Horarios.Trabajador VALUES (2003, 1, 'SIN ASIGNAR', 0), (2010, 1, 'ANA', 1), (2011, 2, 'LUIS', 1);
INSERT INTO ABONADOS VALUES
  (1, 1, 'Marta', 'Gil Pardo'), (1, 2, 'Jon', 'Ruiz Sanz'), (1, 3, 'Eva', 'Mora Diez'), (2, 1, 'Iker', 'Sola Vega');
