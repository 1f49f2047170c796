-- BDCnt.sql: schema of the BDCnt catalog for LorvaTo (T-SQL as SQL Server runs it).
-- Accounting catalog. Serves BDCnt_<licence>_<year> (one script for every year).
-- Batches are separated by GO lines. The catalog itself is created by whoever runs this script.
GO
-- Parameters: GetString(2) audited-month vector (one character per month), (6) Dom, (7) Col, (8) Ciu.
CREATE TABLE CntPrm (
    CntPrm_Cve char(4) NOT NULL,
    CntPrm_Nom varchar(100) NULL,
    CntPrm_VecAud char(12) NULL,
    CntPrm_Rfc varchar(20) NULL,
    CntPrm_Res04 varchar(50) NULL,
    CntPrm_Res05 varchar(50) NULL,
    CntPrm_Dom varchar(150) NULL,
    CntPrm_Col varchar(100) NULL,
    CntPrm_Ciu varchar(100) NULL,
    CONSTRAINT PK_CntPrm PRIMARY KEY (CntPrm_Cve)
)
GO
INSERT INTO CntPrm (CntPrm_Cve, CntPrm_VecAud, CntPrm_Dom, CntPrm_Col, CntPrm_Ciu) VALUES ('0001', '000000000000', '', '', '')
GO
-- Chart of accounts: GetString(1) name, GetString(14) UUID flag (names 1-14 guessed).
CREATE TABLE CntCat (
    CntCat_Clave varchar(20) NOT NULL,
    CntCat_Nom varchar(100) NULL,
    CntCat_Res02 varchar(50) NULL,
    CntCat_Res03 varchar(50) NULL,
    CntCat_Res04 varchar(50) NULL,
    CntCat_Res05 varchar(50) NULL,
    CntCat_Res06 varchar(50) NULL,
    CntCat_Res07 varchar(50) NULL,
    CntCat_Res08 varchar(50) NULL,
    CntCat_Res09 varchar(50) NULL,
    CntCat_Res10 varchar(50) NULL,
    CntCat_Res11 varchar(50) NULL,
    CntCat_Res12 varchar(50) NULL,
    CntCat_Res13 varchar(50) NULL,
    CntCat_StaUuid char(1) NULL,
    CONSTRAINT PK_CntCat PRIMARY KEY (CntCat_Clave)
)
GO
-- Policy types: GetString(1) description.
CREATE TABLE CntTipPol (
    CntTipPol_Clave char(2) NOT NULL,
    CntTipPol_Des varchar(100) NULL,
    CONSTRAINT PK_CntTipPol PRIMARY KEY (CntTipPol_Clave)
)
GO
-- Policies: INSERT ... VALUES with 17 values (key, type, month, folio, date, 'FAC', payment banks and accounts,
-- beneficiary, Uuid, description, rate, payment method, nat/ext). Names other than Clave and Uuid guessed.
CREATE TABLE CntPol (
    CntPol_Clave varchar(20) NULL,
    CntPol_Tip char(2) NULL,
    CntPol_Mes varchar(2) NULL,
    CntPol_Fol varchar(20) NULL,
    CntPol_Fec datetime NULL,
    CntPol_Ori char(3) NULL,
    CntPol_BcoOri varchar(50) NULL,
    CntPol_CtaOri varchar(50) NULL,
    CntPol_BcoDes varchar(50) NULL,
    CntPol_CtaDes varchar(50) NULL,
    CntPol_RfcBen varchar(20) NULL,
    CntPol_NomBen varchar(250) NULL,
    CntPol_Uuid varchar(50) NULL,
    CntPol_Des varchar(250) NULL,
    CntPol_Tca decimal(18,6) NULL,
    CntPol_MetPag varchar(50) NULL,
    CntPol_Nal char(1) NULL
)
GO
-- Policy lines (INSERT with a column list; SELECT * reads GetDecimal(7) = Hab, so an IDENTITY column comes first; its name is guessed).
CREATE TABLE CntCdx (
    CntCdx_Con int IDENTITY(1,1) NOT NULL,
    CntCdx_Clave varchar(20) NULL,
    CntCdx_Cta varchar(20) NULL,
    CntCdx_Nom varchar(100) NULL,
    CntCdx_Des varchar(250) NULL,
    CntCdx_Ref varchar(50) NULL,
    CntCdx_Deb decimal(18,2) NULL,
    CntCdx_Hab decimal(18,2) NULL,
    CntCdx_Uuid varchar(50) NULL,
    CntCdx_Rfc varchar(20) NULL,
    CntCdx_Tc decimal(18,6) NULL,
    CONSTRAINT PK_CntCdx PRIMARY KEY (CntCdx_Con)
)
GO
-- Version vector: GetString(0) (no row: the start uses 100 zeros).
CREATE TABLE CntVersion (
    CntVersion_Vec varchar(250) NULL
)
GO
-- Banks (read through the accounting connection): GetString(1) name, (3) account, (4) ledger account,
-- (7) commission account, (12) SAT bank key (names guessed but Num).
CREATE TABLE ChpBan (
    ChpBan_Num char(3) NOT NULL,
    ChpBan_Nom varchar(100) NULL,
    ChpBan_Suc varchar(50) NULL,
    ChpBan_Cta varchar(50) NULL,
    ChpBan_CtaCnt varchar(20) NULL,
    ChpBan_Res05 varchar(50) NULL,
    ChpBan_Res06 varchar(50) NULL,
    ChpBan_CtaCntCom varchar(20) NULL,
    ChpBan_Res08 varchar(50) NULL,
    ChpBan_Res09 varchar(50) NULL,
    ChpBan_Res10 varchar(50) NULL,
    ChpBan_Res11 varchar(50) NULL,
    ChpBan_NumSat char(3) NULL,
    CONSTRAINT PK_ChpBan PRIMARY KEY (ChpBan_Num)
)
GO
-- Policy lines with their policy (the invoice form loads its empty shape for the lines it builds).
CREATE VIEW vwPolCdx AS SELECT CntCdx.CntCdx_Clave AS aCve, CntCdx.CntCdx_Con AS aCon, CntCdx.CntCdx_Cta AS aCta, CntCdx.CntCdx_Nom AS aNom, CntCdx.CntCdx_Des AS aDes, CntCdx.CntCdx_Ref AS aRef, CntCdx.CntCdx_Deb AS aDeb, CntCdx.CntCdx_Hab AS aHab, CntCdx.CntCdx_Uuid AS aUuidCdx, CntCdx.CntCdx_Rfc AS aRfcCdx, CntCdx.CntCdx_Tc AS aTcCdx, CntPol.CntPol_Tip AS aTip FROM CntCdx LEFT OUTER JOIN CntPol ON CntCdx.CntCdx_Clave = CntPol.CntPol_Clave
GO
-- Policy folio counters: one row per policy type and month, kept by sp_Folio01Cnt ... sp_Folio12Cnt.
CREATE TABLE CntFol (
    CntFol_Tip char(2) NOT NULL,
    CntFol_Mes char(2) NOT NULL,
    CntFol_Fol int NOT NULL,
    CONSTRAINT PK_CntFol PRIMARY KEY (CntFol_Tip, CntFol_Mes)
)
GO
-- Name of the ledger account @cuenta of the level whose keys have 4 characters ('1102').
CREATE PROCEDURE sp_NomMayor @cuenta varchar(20) AS
BEGIN
    SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = @cuenta AND LEN(CntCat_Clave) = 4
END
GO
-- Name of the ledger account @cuenta of the level whose keys have 9 characters ('1102 0001').
CREATE PROCEDURE sp_NomSub @cuenta varchar(20) AS
BEGIN
    SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = @cuenta AND LEN(CntCat_Clave) = 9
END
GO
-- Name of the ledger account @cuenta of the level whose keys have 14 characters ('1102 0001 0001').
CREATE PROCEDURE sp_NomSubSub @cuenta varchar(20) AS
BEGIN
    SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = @cuenta AND LEN(CntCat_Clave) = 14
END
GO
-- Name of the ledger account @cuenta of the level whose keys have 19 characters ('1102 0001 0001 0001').
CREATE PROCEDURE sp_NomSubSubSub @cuenta varchar(20) AS
BEGIN
    SELECT CntCat_Nom FROM CntCat WHERE CntCat_Clave = @cuenta AND LEN(CntCat_Clave) = 19
END
GO
-- Next folio of the policies of type @tip in month 01: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio01Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '01')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '01', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '01'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '01'
END
GO
-- Next folio of the policies of type @tip in month 02: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio02Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '02')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '02', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '02'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '02'
END
GO
-- Next folio of the policies of type @tip in month 03: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio03Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '03')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '03', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '03'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '03'
END
GO
-- Next folio of the policies of type @tip in month 04: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio04Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '04')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '04', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '04'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '04'
END
GO
-- Next folio of the policies of type @tip in month 05: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio05Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '05')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '05', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '05'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '05'
END
GO
-- Next folio of the policies of type @tip in month 06: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio06Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '06')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '06', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '06'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '06'
END
GO
-- Next folio of the policies of type @tip in month 07: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio07Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '07')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '07', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '07'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '07'
END
GO
-- Next folio of the policies of type @tip in month 08: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio08Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '08')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '08', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '08'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '08'
END
GO
-- Next folio of the policies of type @tip in month 09: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio09Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '09')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '09', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '09'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '09'
END
GO
-- Next folio of the policies of type @tip in month 10: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio10Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '10')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '10', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '10'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '10'
END
GO
-- Next folio of the policies of type @tip in month 11: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio11Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '11')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '11', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '11'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '11'
END
GO
-- Next folio of the policies of type @tip in month 12: counts it in CntFol and returns it.
CREATE PROCEDURE sp_Folio12Cnt @tip char(2) AS
BEGIN
    IF NOT EXISTS (SELECT * FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '12')
        INSERT INTO CntFol (CntFol_Tip, CntFol_Mes, CntFol_Fol) VALUES (@tip, '12', 0)
    UPDATE CntFol SET CntFol_Fol = CntFol_Fol + 1 WHERE CntFol_Tip = @tip AND CntFol_Mes = '12'
    SELECT CntFol_Fol FROM CntFol WHERE CntFol_Tip = @tip AND CntFol_Mes = '12'
END
GO
