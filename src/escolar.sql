-- Catalog escolar: the tables and the procedure that Horario Alumnos reads.

CREATE TABLE Materias (
    clave_materia char(5) NOT NULL,
    materias varchar(80) NOT NULL
);

CREATE TABLE Grupos (
    clave_ciclo_escolar char(9) NOT NULL,
    periodo char(2) NOT NULL,
    clave_materia char(5) NOT NULL,
    clave_grupo char(3) NOT NULL,
    dias varchar(6) NOT NULL,
    hora_inicio numeric(4,2) NOT NULL,
    hora_final numeric(4,2) NOT NULL,
    clave_salon varchar(10) NOT NULL,
    profesor varchar(80) NULL
);

CREATE TABLE AlumnosInscripciones (
    clave_unica numeric(7,0) NOT NULL,
    clave_ciclo_escolar char(9) NOT NULL,
    periodo char(2) NOT NULL,
    clave_materia char(5) NOT NULL,
    clave_grupo char(3) NOT NULL
);
GO

CREATE PROCEDURE Busca_HorariosxPeriodoxClaveUnica
    @claveunica int, @ciclo char(9), @periodo char(2), @plan int, @carrera char(3), @generacion int
AS
SELECT g.clave_ciclo_escolar, g.periodo, g.hora_inicio, g.hora_final, g.dias, m.materias,
       g.profesor, g.clave_materia, g.clave_grupo, g.clave_salon
FROM AlumnosInscripciones i
    INNER JOIN Grupos g ON g.clave_ciclo_escolar = i.clave_ciclo_escolar AND g.periodo = i.periodo
        AND g.clave_materia = i.clave_materia AND g.clave_grupo = i.clave_grupo
    INNER JOIN Materias m ON m.clave_materia = g.clave_materia
WHERE i.clave_unica = @claveunica AND i.clave_ciclo_escolar = @ciclo AND i.periodo = @periodo
ORDER BY g.hora_inicio;
GO
