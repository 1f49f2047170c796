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
