-- Base: BDSeg
-- PostgreSQL dialect. Security database: users, their option vectors and year vectors.
-- SegUsuarios is read by position in frmDot_Acceso: 2 name, 4 password, 6 authorisation vector
-- (character 33, modSistema, must be "1").

CREATE TABLE SegUsuarios (
    SegUsuarios_ClaveUsuario varchar(4) PRIMARY KEY,
    SegUsuarios_StatusActivo varchar(1),
    SegUsuarios_NombreUsuario varchar(60),
    SegUsuarios_NombreCorto varchar(20),
    SegUsuarios_Password varchar(10),
    SegUsuarios_Puesto varchar(40),
    SegUsuarios_Autorizaciones varchar(100)
);

-- Key is the user key followed by the system key (modSistema "33"); 1 name, 2 option vector.
CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema varchar(10) PRIMARY KEY,
    SegOpciones_NombreUsuario varchar(60),
    SegOpciones_Opciones varchar(100)
);

CREATE TABLE SegAnos (
    SegAnos_Clave varchar(10) PRIMARY KEY,
    SegAnos_Vector varchar(100)
);

INSERT INTO SegUsuarios VALUES ('1', 'A', 'ADMINISTRADOR', 'ADMIN', 'admin', NULL, repeat('1', 100));
INSERT INTO SegOpciones VALUES ('133', 'ADMINISTRADOR', repeat('1', 100));
