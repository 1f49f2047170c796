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
-- Truncated and reseeded (DBCC CHECKIDENT) by the year-end close; columns as SegSeguridad (guessed).
CREATE TABLE AnrSeguridad (
    AnrSeguridad_Con int IDENTITY(1,1) NOT NULL,
    AnrSeguridad_Fecha datetime NULL,
    AnrSeguridad_ClaveUsuario varchar(10) NULL,
    AnrSeguridad_NombreUsuario varchar(60) NULL,
    AnrSeguridad_Tipo varchar(20) NULL,
    AnrSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_AnrSeguridad PRIMARY KEY (AnrSeguridad_Con)
)
GO
CREATE TABLE ComSeguridad (
    ComSeguridad_Con int IDENTITY(1,1) NOT NULL,
    ComSeguridad_Fecha datetime NULL,
    ComSeguridad_ClaveUsuario varchar(10) NULL,
    ComSeguridad_NombreUsuario varchar(60) NULL,
    ComSeguridad_Tipo varchar(20) NULL,
    ComSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_ComSeguridad PRIMARY KEY (ComSeguridad_Con)
)
GO
CREATE TABLE FacSeguridad (
    FacSeguridad_Con int IDENTITY(1,1) NOT NULL,
    FacSeguridad_Fecha datetime NULL,
    FacSeguridad_ClaveUsuario varchar(10) NULL,
    FacSeguridad_NombreUsuario varchar(60) NULL,
    FacSeguridad_Tipo varchar(20) NULL,
    FacSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_FacSeguridad PRIMARY KEY (FacSeguridad_Con)
)
GO
CREATE TABLE IarSeguridad (
    IarSeguridad_Con int IDENTITY(1,1) NOT NULL,
    IarSeguridad_Fecha datetime NULL,
    IarSeguridad_ClaveUsuario varchar(10) NULL,
    IarSeguridad_NombreUsuario varchar(60) NULL,
    IarSeguridad_Tipo varchar(20) NULL,
    IarSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_IarSeguridad PRIMARY KEY (IarSeguridad_Con)
)
GO
CREATE TABLE OrdSeguridad (
    OrdSeguridad_Con int IDENTITY(1,1) NOT NULL,
    OrdSeguridad_Fecha datetime NULL,
    OrdSeguridad_ClaveUsuario varchar(10) NULL,
    OrdSeguridad_NombreUsuario varchar(60) NULL,
    OrdSeguridad_Tipo varchar(20) NULL,
    OrdSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_OrdSeguridad PRIMARY KEY (OrdSeguridad_Con)
)
GO
CREATE TABLE PdpSeguridad (
    PdpSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PdpSeguridad_Fecha datetime NULL,
    PdpSeguridad_ClaveUsuario varchar(10) NULL,
    PdpSeguridad_NombreUsuario varchar(60) NULL,
    PdpSeguridad_Tipo varchar(20) NULL,
    PdpSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PdpSeguridad PRIMARY KEY (PdpSeguridad_Con)
)
GO
CREATE TABLE PreSeguridad (
    PreSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PreSeguridad_Fecha datetime NULL,
    PreSeguridad_ClaveUsuario varchar(10) NULL,
    PreSeguridad_NombreUsuario varchar(60) NULL,
    PreSeguridad_Tipo varchar(20) NULL,
    PreSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PreSeguridad PRIMARY KEY (PreSeguridad_Con)
)
GO
CREATE TABLE PruSeguridad (
    PruSeguridad_Con int IDENTITY(1,1) NOT NULL,
    PruSeguridad_Fecha datetime NULL,
    PruSeguridad_ClaveUsuario varchar(10) NULL,
    PruSeguridad_NombreUsuario varchar(60) NULL,
    PruSeguridad_Tipo varchar(20) NULL,
    PruSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_PruSeguridad PRIMARY KEY (PruSeguridad_Con)
)
GO
CREATE TABLE InvSeguridad (
    InvSeguridad_Con int IDENTITY(1,1) NOT NULL,
    InvSeguridad_Fecha datetime NULL,
    InvSeguridad_ClaveUsuario varchar(10) NULL,
    InvSeguridad_NombreUsuario varchar(60) NULL,
    InvSeguridad_Tipo varchar(20) NULL,
    InvSeguridad_Actividad varchar(200) NULL,
    CONSTRAINT PK_InvSeguridad PRIMARY KEY (InvSeguridad_Con)
)
GO
-- The years row read at start (key guessed: the start routine that sets strClaveAnos is not in the code).
INSERT INTO SegAnos (SegAnos_Clave, SegAnos_VectorAnos) VALUES ('0001', '2026202620262026202620262026202620262026202620262026202620262026202620262026202620262026202620262026')
GO
