-- BDPol.sql: schema of the BDPol catalog for LorvaTo (T-SQL as SQL Server runs it).
-- Service-sheet catalog read by the invoicing forms (service sheets, series, invoiced-fund log).
-- Batches are separated by GO lines. The catalog itself is created by whoever runs this script.
GO
-- Service sheets, one row per line (key PolHse_Cve; PolHse_StaFac takes the invoice number). Only Cve and StaFac
-- are named by the code; the rest are the columns the forms read through vwHse (names guessed).
CREATE TABLE PolHse (
    PolHse_Con int IDENTITY(1,1) NOT NULL,
    PolHse_Cve varchar(20) NULL,
    PolHse_Cli char(5) NULL,
    PolHse_Ase varchar(100) NULL,
    PolHse_Nse varchar(100) NULL,
    PolHse_Tra varchar(100) NULL,
    PolHse_Imp decimal(18,6) NULL,
    PolHse_Sfa char(1) NULL,
    PolHse_Stf char(1) NULL,
    PolHse_StaCan char(1) NULL,
    PolHse_StaFac char(15) NULL,
    PolHse_Ins char(6) NULL,
    PolHse_Txt varchar(250) NULL,
    PolHse_Can decimal(18,6) NULL,
    PolHse_Uco varchar(20) NULL,
    PolHse_Uni decimal(18,6) NULL,
    PolHse_Tiv char(2) NULL,
    PolHse_Iva decimal(18,6) NULL,
    PolHse_Pes decimal(18,6) NULL,
    PolHse_CveSat varchar(20) NULL,
    PolHse_UniSat varchar(20) NULL,
    PolHse_CtaPred varchar(50) NULL,
    PolHse_PorDsc decimal(18,6) NULL,
    PolHse_PreLis decimal(18,6) NULL,
    PolHse_Cta char(19) NULL,
    CONSTRAINT PK_PolHse PRIMARY KEY (PolHse_Con)
)
GO
-- Series: GetString(5) customs entry (names 1-5 guessed).
CREATE TABLE PolSerie (
    PolSerie_Cve varchar(20) NOT NULL,
    PolSerie_Ins char(6) NULL,
    PolSerie_Des varchar(250) NULL,
    PolSerie_Cli char(5) NULL,
    PolSerie_Nom varchar(150) NULL,
    PolSerie_Ped varchar(50) NULL,
    CONSTRAINT PK_PolSerie PRIMARY KEY (PolSerie_Cve)
)
GO
-- INSERT ... VALUES (invoice, sale folio, date, amount, exchange rate, 'FACTURADO') (names guessed).
CREATE TABLE PolFdo (
    PolFdo_Fac char(15) NULL,
    PolFdo_Fol varchar(20) NULL,
    PolFdo_Fec datetime NULL,
    PolFdo_Imp decimal(18,6) NULL,
    PolFdo_Tca decimal(18,6) NULL,
    PolFdo_Des varchar(100) NULL
)
GO
-- Service-sheet lines as invoice lines (the invoice grid adds rows with these columns).
CREATE VIEW vwHse AS SELECT PolHse.PolHse_Cve AS aCve, PolHse.PolHse_Cli AS aCli, PolHse.PolHse_Ase AS aAse, PolHse.PolHse_Nse AS aNse, PolHse.PolHse_Tra AS aTra, PolHse.PolHse_Imp AS aImp, PolHse.PolHse_Sfa AS aSfa, PolHse.PolHse_Stf AS aStf, PolHse.PolHse_StaCan AS aStaCan, PolHse.PolHse_StaFac AS aFac, PolHse.PolHse_Ins AS aIns, PolHse.PolHse_Txt AS aTxt, PolHse.PolHse_Can AS aCan, PolHse.PolHse_Uco AS aUco, PolHse.PolHse_Uni AS aUni, PolHse.PolHse_Can * PolHse.PolHse_Uni AS aExt, PolHse.PolHse_Tiv AS aTiv, PolHse.PolHse_Iva AS aIva, PolHse.PolHse_Pes AS aPes, PolHse.PolHse_CveSat AS aCveSat, PolHse.PolHse_UniSat AS aUniSat, PolHse.PolHse_CtaPred AS aCtaPred, PolHse.PolHse_PorDsc AS aPorDsc, PolHse.PolHse_PreLis AS aPreLis, PolHse.PolHse_Cta AS aCta FROM PolHse
GO
-- Series grid (aCve, aDes, aIns, aNom).
CREATE VIEW vwSer AS SELECT PolSerie.PolSerie_Cve AS aCve, PolSerie.PolSerie_Ins AS aIns, PolSerie.PolSerie_Des AS aDes, PolSerie.PolSerie_Nom AS aNom FROM PolSerie
GO
