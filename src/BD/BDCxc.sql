-- BDCxc.sql: schema of the BDCxc catalog for LorvaTo (T-SQL as SQL Server runs it).
-- Receivables catalog. Serves BDCxc_<licence>_<year> (one script for every year).
-- Batches are separated by GO lines. The catalog itself is created by whoever runs this script.
GO
-- Receivable documents: INSERT ... VALUES (Cve, Doc, '01', Cli, Nom, amount, credit limit, date, due date, rate,
-- type, policy, 'FAC', 0). Names other than Doc, Num, Cli guessed.
CREATE TABLE CxcDoc (
    CxcDoc_Cve varchar(20) NULL,
    CxcDoc_Doc char(15) NULL,
    CxcDoc_Num char(2) NULL,
    CxcDoc_Cli char(5) NULL,
    CxcDoc_Nom varchar(150) NULL,
    CxcDoc_Imp decimal(18,2) NULL,
    CxcDoc_LimCre decimal(18,2) NULL,
    CxcDoc_Fec datetime NULL,
    CxcDoc_Ven datetime NULL,
    CxcDoc_Tca decimal(18,6) NULL,
    CxcDoc_Tip char(2) NULL,
    CxcDoc_Pol varchar(20) NULL,
    CxcDoc_Ori char(3) NULL,
    CxcDoc_Sta int NULL
)
GO
-- Receivable movements: INSERT ... VALUES with 16 values in this order (Deb/Hab summed, Ven compared with dates).
-- 15 bank key, 16 payment-receipt folio (0 for invoices): RecElePago writes them, ManCancRecElePag deletes by Fol.
CREATE TABLE CxcCdx (
    CxcCdx_Cve varchar(20) NULL,
    CxcCdx_Doc char(15) NULL,
    CxcCdx_Num char(2) NULL,
    CxcCdx_Cli char(5) NULL,
    CxcCdx_Nom varchar(150) NULL,
    CxcCdx_Nat char(1) NULL,
    CxcCdx_Deb decimal(18,2) NULL,
    CxcCdx_Hab decimal(18,2) NULL,
    CxcCdx_Fec datetime NULL,
    CxcCdx_Ven datetime NULL,
    CxcCdx_Des varchar(250) NULL,
    CxcCdx_Tca decimal(18,6) NULL,
    CxcCdx_Tip char(2) NULL,
    CxcCdx_Pol varchar(20) NULL,
    CxcCdx_Ban varchar(20) NULL,
    CxcCdx_Fol int NULL
)
GO
-- Parameters: GetString(2) option vector, (10) bank, (12) payment policy type (names guessed).
CREATE TABLE CxcPrm (
    CxcPrm_Cve char(4) NOT NULL,
    CxcPrm_Nom varchar(100) NULL,
    CxcPrm_Vec varchar(250) NULL,
    CxcPrm_Res03 varchar(50) NULL,
    CxcPrm_Res04 varchar(50) NULL,
    CxcPrm_Res05 varchar(50) NULL,
    CxcPrm_Res06 varchar(50) NULL,
    CxcPrm_Res07 varchar(50) NULL,
    CxcPrm_Res08 varchar(50) NULL,
    CxcPrm_Res09 varchar(50) NULL,
    CxcPrm_Ban varchar(100) NULL,
    CxcPrm_Res11 varchar(50) NULL,
    CxcPrm_PolAbo varchar(50) NULL,
    CONSTRAINT PK_CxcPrm PRIMARY KEY (CxcPrm_Cve)
)
GO
INSERT INTO CxcPrm (CxcPrm_Cve, CxcPrm_Vec, CxcPrm_Ban, CxcPrm_PolAbo) VALUES ('0001', '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000', '', '')
GO
-- Document types: GetString(1) description.
CREATE TABLE CxcTip (
    CxcTip_Tip char(2) NOT NULL,
    CxcTip_Des varchar(100) NULL,
    CONSTRAINT PK_CxcTip PRIMARY KEY (CxcTip_Tip)
)
GO
-- Version vector: GetString(0) (no row: the start uses 100 zeros).
CREATE TABLE CxcVersion (
    CxcVersion_Vec varchar(250) NULL
)
GO
-- Receivable documents by client and document (frmFac_RecElePago reads by position: 5 date, 7 amount, 14 policy).
CREATE VIEW vwDoc AS SELECT CxcDoc.CxcDoc_Cve AS aCve, CxcDoc.CxcDoc_Cli AS aCli, CxcDoc.CxcDoc_Doc AS aDoc, CxcDoc.CxcDoc_Num AS aNum, CxcDoc.CxcDoc_Nom AS aNom, CxcDoc.CxcDoc_Fec AS aFec, CxcDoc.CxcDoc_Ven AS aVen, CxcDoc.CxcDoc_Imp AS aImp, CxcDoc.CxcDoc_LimCre AS aLimCre, CxcDoc.CxcDoc_Tca AS aTca, CxcDoc.CxcDoc_Tip AS aTip, CxcDoc.CxcDoc_Ori AS aOri, CxcDoc.CxcDoc_Sta AS aSta, 0.00 AS aSal, CxcDoc.CxcDoc_Pol AS aPol FROM CxcDoc
GO
-- Receivable movements (charges aDeb, payments aHab) by document.
CREATE VIEW vwCdx AS SELECT CxcCdx.CxcCdx_Cve AS aCve, CxcCdx.CxcCdx_Doc AS aDoc, CxcCdx.CxcCdx_Num AS aNum, CxcCdx.CxcCdx_Cli AS aCli, CxcCdx.CxcCdx_Nom AS aNom, CxcCdx.CxcCdx_Nat AS aNat, CxcCdx.CxcCdx_Deb AS aDeb, CxcCdx.CxcCdx_Hab AS aHab, CxcCdx.CxcCdx_Fec AS aFec, CxcCdx.CxcCdx_Ven AS aVen, CxcCdx.CxcCdx_Des AS aDes, CxcCdx.CxcCdx_Tca AS aTca, CxcCdx.CxcCdx_Fol AS aFol, CxcCdx.CxcCdx_Doc AS aFac FROM CxcCdx
GO
