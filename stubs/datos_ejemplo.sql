-- Sample data for the SQL Server stand-in: three students in the 2007-2008 terms S1 and S2.

INSERT INTO Materias (clave_materia, materias) VALUES
    ('MAT01', 'CALCULO DIFERENCIAL'),
    ('FIS01', 'FISICA I'),
    ('QUI01', 'QUIMICA GENERAL'),
    ('PRO01', 'PROGRAMACION I'),
    ('ING01', 'INGLES I'),
    ('MAT02', 'CALCULO INTEGRAL'),
    ('FIS02', 'FISICA II'),
    ('EST01', 'ESTRUCTURAS DE DATOS');

INSERT INTO Grupos (clave_ciclo_escolar, periodo, clave_materia, clave_grupo, dias, hora_inicio, hora_final, clave_salon, profesor) VALUES
    ('2007-2008', 'S1', 'MAT01', '01', '135', 7, 8, 'A-101', 'GARCIA LOPEZ MARIA'),
    ('2007-2008', 'S1', 'FIS01', '01', '24', 7, 9, 'B-203', 'HERNANDEZ RUIZ JUAN'),
    ('2007-2008', 'S1', 'QUI01', '02', '135', 9, 10, 'LAB-1', NULL),
    ('2007-2008', 'S1', 'PRO01', '01', '246', 11.30, 12.30, 'C-105', 'MARTINEZ SOTO ANA'),
    ('2007-2008', 'S1', 'ING01', '03', '15', 16, 17, 'D-001', 'SMITH JONES PAUL'),
    ('2007-2008', 'S2', 'MAT02', '01', '135', 8, 9, 'A-102', 'GARCIA LOPEZ MARIA'),
    ('2007-2008', 'S2', 'FIS02', '01', '24', 10, 12, 'B-204', 'HERNANDEZ RUIZ JUAN'),
    ('2007-2008', 'S2', 'EST01', '02', '35', 13, 14, 'C-201', NULL);

INSERT INTO AlumnosInscripciones (clave_unica, clave_ciclo_escolar, periodo, clave_materia, clave_grupo) VALUES
    (123456, '2007-2008', 'S1', 'MAT01', '01'),
    (123456, '2007-2008', 'S1', 'FIS01', '01'),
    (123456, '2007-2008', 'S1', 'QUI01', '02'),
    (123456, '2007-2008', 'S1', 'PRO01', '01'),
    (123456, '2007-2008', 'S1', 'ING01', '03'),
    (123456, '2007-2008', 'S2', 'MAT02', '01'),
    (123456, '2007-2008', 'S2', 'FIS02', '01'),
    (123456, '2007-2008', 'S2', 'EST01', '02'),
    (234567, '2007-2008', 'S1', 'MAT01', '01'),
    (234567, '2007-2008', 'S1', 'QUI01', '02'),
    (345678, '2007-2008', 'S2', 'MAT02', '01'),
    (345678, '2007-2008', 'S2', 'EST01', '02');
