-- Test data: student 1001 in 2007-2008 S1 and S2.
INSERT INTO Materias (clave_materia, materias) VALUES
    ('ALG01', 'ALGEBRA'), ('FIS01', 'FISICA'), ('QUI01', 'QUIMICA');

INSERT INTO Grupos (clave_ciclo_escolar, periodo, clave_materia, clave_grupo, dias, hora_inicio, hora_final, clave_salon, profesor) VALUES
    ('2007-2008', 'S1', 'ALG01', '01', '13', 7, 8, 'A-1', 'PROFESOR UNO'),
    ('2007-2008', 'S1', 'FIS01', '02', '2', 9, 11, 'B-2', NULL),
    ('2007-2008', 'S1', 'QUI01', '03', '5', 11.30, 12.30, 'C-3', 'PROFESOR TRES'),
    ('2007-2008', 'S2', 'ALG01', '01', '4', 8, 9, 'A-1', 'PROFESOR UNO');

INSERT INTO AlumnosInscripciones (clave_unica, clave_ciclo_escolar, periodo, clave_materia, clave_grupo) VALUES
    (1001, '2007-2008', 'S1', 'ALG01', '01'),
    (1001, '2007-2008', 'S1', 'FIS01', '02'),
    (1001, '2007-2008', 'S1', 'QUI01', '03'),
    (1001, '2007-2008', 'S2', 'ALG01', '01');
