-- BDSeg.sql: schema of the BDSeg catalog for LorvaTo (T-SQL as SQL Server runs it).
-- Security catalog: years vector, user options, security log.
-- Batches are separated by GO lines. The catalog itself is created by whoever runs this script.
GO
-- Read by Leer_VectorAnos: SELECT * ... GetString(1) is the years vector (4 characters per system;
-- system n at 4*(n-1)+1, this program is system 19 -> positions 73-76). Rewritten by the year-end close.
CREATE TABLE SegAnos (
    SegAnos_Clave char(4) NOT NULL,
    SegAnos_VectorAnos varchar(250) NULL,
    CONSTRAINT PK_SegAnos PRIMARY KEY (SegAnos_Clave)
)
GO
-- Read by Leer_Opciones: GetString(1) user name, GetString(2) options vector (Mid positions 1-66 read).
CREATE TABLE SegOpciones (
    SegOpciones_ClaveUsuarioSistema char(4) NOT NULL,
    SegOpciones_Nombre varchar(100) NULL,
    SegOpciones_VectorOpciones varchar(250) NULL,
    CONSTRAINT PK_SegOpciones PRIMARY KEY (SegOpciones_ClaveUsuarioSistema)
)
GO
-- Users checked by frmFac_Acceso (key as User.dat keeps it, name, password compared case-sensitively).
CREATE TABLE SegUsuarios (
    SegUsuarios_Clave char(4) NOT NULL,
    SegUsuarios_Nombre varchar(100) NULL,
    SegUsuarios_Password varchar(50) NULL,
    CONSTRAINT PK_SegUsuarios PRIMARY KEY (SegUsuarios_Clave)
)
GO
-- Security log written by claseRegistraSeguridad.
CREATE TABLE SegSeguridad (
    SegSeguridad_Con int IDENTITY(1,1) NOT NULL,
    SegSeguridad_Fecha datetime NULL,
    SegSeguridad_ClaveUsuario varchar(10) NULL,
    SegSeguridad_NombreUsuario varchar(60) NULL,
    SegSeguridad_Tipo varchar(20) NULL,
    SegSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_SegSeguridad PRIMARY KEY (SegSeguridad_Con)
)
GO
-- The years row read at start (key guessed: the start routine that sets strClaveAnos is not in the code); 40 four-digit
-- slots, as far as the year-end close writes (positions 157-160).
INSERT INTO SegAnos (SegAnos_Clave, SegAnos_VectorAnos) VALUES ('0001', '2026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026')
GO
