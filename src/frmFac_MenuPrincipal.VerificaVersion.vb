' Fills four combo boxes with fixed code-and-description choices and brings the schema of the
' database reached through modstrcnnBDOpe up to the layout used elsewhere. Carga_Combos only
' touches the controls' item lists. Verifica_Version runs schema steps in a fixed order. Views and
' columns go through the shared field strVersion, which it sets before each call to
' Actualiza_BDOpe. Missing tables are created directly through cnnNvaTab and cmdNvaTab, decided
' from one column-schema snapshot, and new catalog tables are loaded by Alta_Catalogo after intTip
' is set.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports com.google.zxing
Imports com.google.zxing.common

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each item is a single string of a code, a space, then a description, so the controls hold no
    ''' separate value field. Clearing each list before adding means a repeated call leaves one copy
    ''' of each entry instead of doubling them. Items show in the order added unless the control's
    ''' Sorted property is on.
    ''' </summary>
    Private Sub Carga_Combos()
        cmbForPag.Items.Clear()
        ' Codes are not consecutive (there is no 07, 09 or 10), so SelectedIndex is not the code.
        ' "08 Vales de despensa" is index 6 and "99 Por Definir" is index 20. The code has to be
        ' read from the text, for example the part before the first space.
        cmbForPag.Items.Add("01 Efectivo")
        cmbForPag.Items.Add("02 Cheque nominativo")
        cmbForPag.Items.Add("03 Transferencia electrónica de fondos")
        cmbForPag.Items.Add("04 Tarjeta de crédito")
        cmbForPag.Items.Add("05 Monedero electrónico")
        cmbForPag.Items.Add("06 Dinero electrónico")
        cmbForPag.Items.Add("08 Vales de despensa")
        cmbForPag.Items.Add("12 Dación en pago")
        cmbForPag.Items.Add("13 Pago por subrogación")
        cmbForPag.Items.Add("14 Pago por consignación")
        cmbForPag.Items.Add("15 Condonación")
        cmbForPag.Items.Add("17 Compensación")
        cmbForPag.Items.Add("23 Novación")
        cmbForPag.Items.Add("24 Confusión")
        cmbForPag.Items.Add("25 Remisión de deuda")
        cmbForPag.Items.Add("26 Prescripción o caducidad")
        cmbForPag.Items.Add("27 A satisfacción del acreedor")
        cmbForPag.Items.Add("28 Tarjeta de débito")
        cmbForPag.Items.Add("29 Tarjeta de servicios")
        cmbForPag.Items.Add("30 Aplicacion de anticipos")
        cmbForPag.Items.Add("99 Por Definir")

        cmbMetPag.Items.Clear()
        ' These codes are three letters, unlike the two-digit codes above, so any parsing that
        ' cuts a fixed width would have to differ per list.
        cmbMetPag.Items.Add("PUE Pago en una sola exhibición")
        cmbMetPag.Items.Add("PPD Pago en parcialidades o diferido")

        cmbRegFis.Items.Clear()
        ' Three-digit codes in ascending order with gaps (no 602, 604 or 613), so index and code
        ' differ here too: "606 Arrendamiento" sits at index 3.
        cmbRegFis.Items.Add("601 General de Ley Personas Morales")
        cmbRegFis.Items.Add("603 Personas Morales con Fines no Lucrativos")
        cmbRegFis.Items.Add("605 Sueldos y Salarios e Ingresos Asimilables a Salarios")
        cmbRegFis.Items.Add("606 Arrendamiento")
        cmbRegFis.Items.Add("607 Régimen de Enajenacion o Adquisición de Bienes")
        cmbRegFis.Items.Add("608 Demás ingresos")
        cmbRegFis.Items.Add("609 Consolidación")
        cmbRegFis.Items.Add("610 Residentes en el Extranjero sin Establecimiento Permanente en México")
        cmbRegFis.Items.Add("611 Ingresos por Dividendos (socios y accionistas)")
        cmbRegFis.Items.Add("612 Personas Físicas con Actividades Empresariales y Profesionales")
        cmbRegFis.Items.Add("614 Ingresos por intereses")
        cmbRegFis.Items.Add("615 Régimen de los ingresos por obtencion de premios")
        cmbRegFis.Items.Add("616 Sin obligaciones fiscales")
        cmbRegFis.Items.Add("620 Sociedades Cooperativas de Producción que optan por diferir sus ingresos")
        cmbRegFis.Items.Add("621 Incorporación Fiscal")
        cmbRegFis.Items.Add("622 Actividades Agrícolas, Ganaderas, Silvícolas y Pequeras")
        cmbRegFis.Items.Add("623 Opcional para Grupos de Sociedades")
        cmbRegFis.Items.Add("624 Coordinados")
        cmbRegFis.Items.Add("625 Régimen de las Actividades Empresariales con ingresos a través de Plataformas Tecnológicas")
        cmbRegFis.Items.Add("626 Régimen Simplificado de Confianza")

        cmbUsoCfdi.Items.Clear()
        ' Codes vary in length: most have three characters, but "CP01" and "CN01" have four.
        ' Taking a fixed three characters would turn "CP01 Pagos" into "CP0", while splitting at
        ' the first space yields the full code for every entry.
        cmbUsoCfdi.Items.Add("G01 Adquisición de mercancías")
        cmbUsoCfdi.Items.Add("G02 Devoluciones,descuentos o bonificaciones")
        cmbUsoCfdi.Items.Add("G03 Gastos en general")
        cmbUsoCfdi.Items.Add("I01 Construcciones")
        cmbUsoCfdi.Items.Add("I02 Mobiliario y equipo de oficina por inversiones")
        cmbUsoCfdi.Items.Add("I03 Equipo de transporte")
        cmbUsoCfdi.Items.Add("I04 Equipo de computo y accesorios")
        cmbUsoCfdi.Items.Add("I05 Dados, troquels, moldes, matrices y herramental")
        cmbUsoCfdi.Items.Add("I06 Comunicaciones telefónicas")
        cmbUsoCfdi.Items.Add("I07 Comunicaciones satelitales")
        cmbUsoCfdi.Items.Add("I08 Otra maquinaria y equipo")
        cmbUsoCfdi.Items.Add("D01 Honorarios médicos, dentales y gastos hospitalarios")
        cmbUsoCfdi.Items.Add("D02 Gastos médicos por incapacidad o discapacidad")
        cmbUsoCfdi.Items.Add("D03 Gastos funerales")
        cmbUsoCfdi.Items.Add("D04 Donativos")
        cmbUsoCfdi.Items.Add("D05 Intereses reales efectivamente pagados por créditos hipotecrios (casa habitación")
        cmbUsoCfdi.Items.Add("D06 Aportaciones voluntarias al SAR")
        cmbUsoCfdi.Items.Add("D07 Primas por seguros de gastos médicos")
        cmbUsoCfdi.Items.Add("D08 Gastos de transportación escolar obligatoria")
        cmbUsoCfdi.Items.Add("D09 Depósitos en cuentas para el ahorro, primas que tengan con base planes de pensiones")
        cmbUsoCfdi.Items.Add("D10 Pagos por servicios educativos (colegiaturas)")
        cmbUsoCfdi.Items.Add("P01 Por definir")
        cmbUsoCfdi.Items.Add("S01 Sin efectos fiscales")
        cmbUsoCfdi.Items.Add("CP01 Pagos")
        cmbUsoCfdi.Items.Add("CN01 Nómina")

    End Sub

    ''' <summary>
    ''' Every step runs on each call, in the order written. Two mechanisms are mixed. Statements
    ''' placed in strVersion and run by Actualiza_BDOpe carry no existence check of their own.
    ''' Tables created through cnnNvaTab are built only when the schema snapshot shows them missing.
    ''' Whether a repeated call gets through the first kind depends on how Actualiza_BDOpe handles a
    ''' statement the server rejects.
    ''' </summary>
    Private Sub Verifica_Version()
        ' The view is dropped before being recreated because SQL Server's CREATE VIEW fails when
        ' the name already exists. On a database that never had vwDoc the DROP itself is rejected,
        ' and the CREATE still has to run after it.
        strVersion = "DROP VIEW vwDoc"
        Actualiza_BDOpe()
        ' The INNER JOIN to OpeAlm keeps only documents whose OpeDoc_Alo matches an OpeAlm_Clave.
        ' The LEFT joins keep documents with no agent or no OpePrv row, returning NULL in aNag,
        ' aGpo, aSel, aCta and aNoc. aSub, aTot, aSubFac, aNumPag and the like are constants, so
        ' the view computes no totals and readers get fixed columns holding zero.
        strVersion = "CREATE VIEW vwDoc AS SELECT OpeDoc.OpeDoc_Cve AS aCve, OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Dsc AS aDsc, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Ies AS aIes, OpeDoc.OpeDoc_Iva AS aIva, OpeDoc.OpeDoc_Mon AS aMon, OpeDoc.OpeDoc_Ped AS aPed, OpeDoc.OpeDoc_Fei AS aFei, OpeDoc.OpeDoc_Adu AS aAdu, 0.00 AS aSub, 0.00 AS aTot, OpeDoc.OpeDoc_Tiv AS aTiv, OpePrv.OpePrv_Gpo AS aGpo, OpePrv.OpePrv_Sel AS aSel, OpeDoc.OpeDoc_Pol AS aPol, OpePrv.OpePrv_Cta AS aCta, OpePrv.OpePrv_CtaNom AS aNoc, OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeDoc.OpeDoc_Cc AS aCc, OpeAge.OpeAge_Nom AS aNag, OpeAlm.OpeAlm_Desc AS aNalm, OpeDoc.OpeDoc_FePed AS aFePed, OpeDoc.OpeDoc_FeFei AS aFeFei, OpeDoc.OpeDoc_FeAdu AS aFeAdu, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, OpeDoc.OpeDoc_FeSer AS aFeSer, OpeDoc.OpeDoc_FeImp AS aFeImp, OpeDoc.OpeDoc_FeSta AS aFeSta, OpeDoc.OpeDoc_FeCanc AS aFeCanc, OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, 0.00 AS aSubFac, 0.00 AS aSubNc, 0.00 AS aIvaDif, 0.00 AS aTotFacNc, OpeDoc.OpeDoc_RegFis AS aRegFis, OpeDoc.OpeDoc_ForPag AS aForPag, OpeDoc.OpeDoc_MetPag AS aMetPag, OpeDoc.OpeDoc_CtaPag AS aCtaPag, OpeDoc.OpeDoc_NumSuc AS aNumSuc, OpeDoc.OpeDoc_StaRem AS aStaRem, OpeDoc.OpeDoc_StaPagRem AS aStaPagRem, OpeDoc.OpeDoc_FacPagRem AS aFacPagRem, OpeDoc.OpeDoc_FecPagRem AS aFecPagRem, OpeDoc.OpeDoc_SubTot AS aSubTot, OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, OpeDoc.OpeDoc_TipFac AS aTipFac, OpeDoc.OpeDoc_Cms AS aCms, 0 AS aNumPag, 0.00 AS aSumPag, 0.00 AS aSalPag FROM     OpeDoc INNER JOIN OpeAlm ON OpeDoc.OpeDoc_Alo = OpeAlm.OpeAlm_Clave LEFT OUTER JOIN OpeAge ON OpeDoc.OpeDoc_Age = OpeAge.OpeAge_Cve LEFT OUTER JOIN OpePrv ON OpeDoc.OpeDoc_Num = OpePrv.OpePrv_Cve"
        Actualiza_BDOpe()

        Actualizar_BcoSat()

        ' Each ALTER TABLE ADD works only while the column is absent. SQL Server rejects adding a
        ' column name the table already has, so after the first successful run these statements
        ' fail on every later call. The new columns are nullable, and existing rows get NULL in
        ' them.
        strVersion = "ALTER TABLE OpePrm ADD OpePrm_CveBcoSat char(3)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_CtaBcoSat char(20)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_CtaIvaPorPag char(19)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_NomCtaIvaPorPag char(100)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_InsPdv char(80)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_CtaIvaRetOut char(19)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_NomCtaIvaRetOut char(100)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_PorOut decimal(18, 6)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_PorRetIsr decimal(18, 6) "
        Actualiza_BDOpe()

        ' These four OpeCdxPag columns must exist before vwCdxPag is recreated below. The view
        ' selects OpeCdxPag_TcaPag, _PagOri, _PagMon and _AplIva by name, and CREATE VIEW fails on
        ' an unknown column, so moving these steps after the view would break it.
        strVersion = "ALTER TABLE OpeCdxPag ADD OpeCdxPag_TcaPag decimal (18, 4)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpeCdxPag ADD OpeCdxPag_PagOri decimal (18, 2)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpeCdxPag ADD OpeCdxPag_PagMon char(1)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpeCdxPag ADD OpeCdxPag_AplIva decimal (18, 2)"
        Actualiza_BDOpe()

        ' This uses the same drop-then-create pattern as vwDoc, so the view's column list is
        ' replaced with the one below on each call.
        strVersion = "DROP VIEW vwCdxPag"
        Actualiza_BDOpe()

        ' OpeCdxPag rows appear only when their folio matches an OpeDocPag row and their client
        ' matches an OpeCli row. The LEFT join to OpeSatBan leaves aBco NULL for clients whose
        ' OpeCli_BcoSat has no match. The '-' columns and aJpg are constants, not stored data.
        strVersion = "CREATE VIEW vwCdxPag AS SELECT OpeCdxPag.OpeCdxPag_Fol AS aFol, OpeCdxPag.OpeCdxPag_Fac AS aFac, OpeCdxPag.OpeCdxPag_Ser AS aSerFac, OpeCdxPag.OpeCdxPag_SalAnt AS aSalAnt, OpeCdxPag.OpeCdxPag_NumPar AS aNumPar, OpeCdxPag.OpeCdxPag_Imp AS aCdxPag, OpeCdxPag.OpeCdxPag_Cli AS aPagCli, OpeDocPag.OpeDocPag_Fec AS aFec, OpeDocPag.OpeDocPag_Cli AS aCli, OpeCli.OpeCli_Rfc AS aCliRfc, OpeCli.OpeCli_Nom AS aCliNom, OpeCli.OpeCli_Gpo AS aCliGpo, OpeCli.OpeCli_Ema AS aCliEma, OpeDocPag.OpeDocPag_Imp AS aDocPag, OpeDocPag.OpeDocPag_FecPag AS aFecPag, OpeDocPag.OpeDocPag_ForPag AS aForPag, OpeDocPag.OpeDocPag_Mon AS aMonDoc, OpeDocPag.OpeDocPag_Tca AS aTcaDoc, OpeDocPag.OpeDocPag_NumOpe AS aNumOpe, OpeDocPag.OpeDocPag_RfcEmi AS aRfcEmi, OpeDocPag.OpeDocPag_BcoEmi AS aBcoEmi, OpeDocPag.OpeDocPag_CtaEmi AS aCtaEmi, OpeDocPag.OpeDocPag_RfcRec AS aRfcRec, OpeDocPag.OpeDocPag_BcoRec AS aBcoRec, OpeDocPag.OpeDocPag_CtaRec AS aCtaRec, OpeDocPag.OpeDocPag_TipCadPag AS aTipCadPag, OpeDocPag.OpeDocPag_CerPag AS aCerPag, OpeDocPag.OpeDocPag_CadPag AS aCadPag, OpeDocPag.OpeDocPag_SelPag AS aSelPag, OpeCdxPag.OpeCdxPag_Uuid AS aUuidFac, OpeCdxPag.OpeCdxPag_Mon AS aMonFac, OpeCdxPag.OpeCdxPag_Tca AS aTcaFac, OpeCdxPag.OpeCdxPag_MetPag AS aMetPagFac, OpeDocPag.OpeDocPag_Ser AS aSerDoc, OpeCli.OpeCli_Cur AS aCurp, OpeCli.OpeCli_Dom AS aDom, OpeCli.OpeCli_Col AS aCol, OpeCli.OpeCli_Cp AS aCp, OpeCli.OpeCli_Tel AS aTel, OpeCli.OpeCli_CC AS aCC, OpeCli.OpeCli_BcoSat AS aNumBco, OpeSatBan.OpeSatBan_Nom AS aBco, OpeCli.OpeCli_CtaBanSat AS aCta, OpeDocPag.OpeDocPag_FecCert AS aFecCert, OpeDocPag.OpeDocPag_FeNumCer AS aFeNumCer, OpeDocPag.OpeDocPag_CertSat AS aCertSat, OpeDocPag.OpeDocPag_CadOriCerSat AS aCadOriCerSat, OpeDocPag.OpeDocPag_SelloSat AS aSelloSat, OpeDocPag.OpeDocPag_FeSelDig AS aFeSelDig, OpeDocPag.OpeDocPag_Qrc AS aQrc, OpeDocPag.OpeDocPag_FeFec AS aFeFec, OpeDocPag.OpeDocPag_Uuid AS aUUid, CAST('' AS Image) AS aJpg, OpeDocPag.OpeDocPag_Des AS aDes, OpeDocPag.OpeDocPag_Pol AS aPol, OpeDocPag.OpeDocPag_strFol AS astrFol, OpeCdxPag.OpeCdxPag_TcaPag AS aTcaPag, OpeCdxPag.OpeCdxPag_PagOri AS aPagOri, OpeCdxPag.OpeCdxPag_PagMon AS aPagMon, OpeCdxPag.OpeCdxPag_AplIva AS aAplIva, '-' AS aBas, '-' AS aIva, '-' AS aTipFac, '-' AS aTasCuo, '-' AS aImp FROM OpeCdxPag INNER JOIN OpeDocPag ON OpeCdxPag.OpeCdxPag_Fol = OpeDocPag.OpeDocPag_Fol INNER JOIN OpeCli ON OpeCdxPag.OpeCdxPag_Cli = OpeCli.OpeCli_Cve LEFT OUTER JOIN OpeSatBan ON OpeCli.OpeCli_BcoSat = OpeSatBan.OpeSatBan_Cve"
        Actualiza_BDOpe()

        ' A fresh connection is opened here rather than going through Actualiza_BDOpe. cmdNvaTab
        ' is a shared command object, and it is pointed at this connection before each statement.
        cnnNvaTab = New SqlConnection
        cnnNvaTab.ConnectionString = modstrcnnBDOpe
        cnnNvaTab.Open()
        cmdNvaTab.Connection = cnnNvaTab
        Dim _SchemaTable As DataTable

        ' GetSchema("Columns") returns one row per column of every table and view visible to the
        ' connection, with the owner's name in TABLE_NAME. A table counts as existing when Select
        ' finds at least one row for its name. The snapshot is read once, so tables created below
        ' are not added to it.
        _SchemaTable = cnnNvaTab.GetSchema("Columns")

        ' The filter is an exact TABLE_NAME match in DataTable expression syntax, so a view with
        ' the same name would also count as existing.
        If _SchemaTable.Select("TABLE_NAME = 'OpeCarPor'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCarPor (OpeCarPor_Cve char(20), OpeCarPor_Des1 char(250), OpeCarPor_Des2 char(250), OpecarPor_Des3 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatEst_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatEst_c (OpeCatEst_c_Cve char(20), OpeCatEst_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            ' intTip is a shared field read by the next call. Each catalog table gets its own
            ' value, 1 through 7, and the assignment must come before Alta_Catalogo for it to see
            ' it. Loading happens only when the table is created here, so a catalog table that
            ' exists but is empty is not filled.
            intTip = 1
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatMun_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatMun_c (OpeCatMun_c_Cve char(20), OpeCatMun_c_Des1 char(250), OpeCatMun_c_Des2 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 2
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatCvePro_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatCvePro_c (OpeCatCvePro_c_Cve char(20), OpeCatCvePro_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 3
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatMatPel_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatMatPel_c (OpeCatMatPel_c_Cve char(20), OpeCatMatPel_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 4
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatCveUni_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatCveUni_c (OpeCatCveUni_c_Cve char(20), OpeCatCveUni_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 5
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatFraAra_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatFraAra_c (OpeCatFraAra_c_Cve char(20), OpeCatFraAra_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 6
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCatColCp_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatColCp_c (OpeCatColCp_c_Cve char(20), OpeCatColCp_c_Des1 char(250), OpeCatColCp_c_Des2 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 7
            Alta_Catalogo()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPo'").Length = 0 Then
            ' OpeCaPo has no key column, unlike the tables below, so the database does not block
            ' duplicate rows for the same OpeCaPo_Fac_cp.
            strNvaTab = "CREATE TABLE OpeCaPo (OpeCaPo_Fac_cp char(12), OpeCaPo_TraInt_cp int, OpeCaPo_DisRec_cp decimal(18, 4), OpeCaPo_EntSal_cp int, OpeCaPo_CvePai_cp char(4), OpeCaPo_ViaEnt_cp char(2), OpeCaPo_PerSct_Tr char(8), OpeCaPo_NumPer_Tr char(50), OpeCaPo_ConVeh_Tr char(10), OpeCaPo_PlaVeh_Tr char(20), OpeCaPo_Anio_Tr char(4), OpeCaPo_AseRes_Tr char(50), OpeCaPo_PolRes_Tr char(30), OpeCaPo_AseMed_Tr char(50), OpeCaPo_PolMed_Tr char(30), OpeCaPo_AseCar_Tr char(50), OpeCaPo_PolCar_Tr char(30), OpeCaPo_PriSeg_Tr decimal(18, 4), OpeCaPo_SubTip_Tr char(8), OpeCaPo_PlaRem_Tr char(20)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoUb'").Length = 0 Then
            ' OpeCaPoUb_Con is an IDENTITY primary key, so the server assigns it on insert, and
            ' inserts must not supply it.
            strNvaTab = "CREATE TABLE OpeCaPoUb (OpeCaPoUb_Con int PRIMARY KEY IDENTITY, OpeCaPoUb_Fac_ub char(12), OpeCaPoUb_TipUbi_ub int, OpeCaPoUb_TipUbiDes_ub char(15), OpeCaPoUb_IdeUbi_ub char(10), OpeCaPoUb_RfcDes_ub char(20), OpeCaPoUb_NomDes_ub char(254), OpeCaPoUb_IdTrib_ub char(40), OpeCaPoUb_ResFis_ub char(4), OpeCaPoUb_NumEst_ub char(15), OpeCaPoUb_NomEst_ub char(50), OpeCaPoUb_NavTra_ub int, OpeCaPoUb_NavTraDes_ub char(15), OpeCaPoUb_FecEs_ub char(20), OpeCaPoUb_TipEst_ub char(2), OpeCaPoUb_DisRec_ub decimal(18, 4), OpeCaPoUb_Calle_ub char(150), OpeCaPoUb_NumExt_ub char(20), OpeCaPoUb_NumInt_ub char(20), OpeCaPoUb_Col_ub char(150), OpeCaPoUb_Loc_ub char(150), OpeCaPoUb_Ref_ub char(150), OpeCaPoUb_Mun_ub char(150), OpeCaPoUb_Edo_ub char(150), OpeCaPoUb_Pai_ub char(4), OpeCaPoUb_CodPos_ub char(15)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoMe'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCaPoMe (OpeCaPoMe_Con int PRIMARY KEY IDENTITY, OpeCaPoMe_Fac_me char(12), OpeCaPoMe_UniPes_me char(4), OpeCaPoMe_PesBru_me decimal(18, 4), OpeCaPoMe_PesNet_me decimal(18, 4), OpeCaPoMe_TotMer_me decimal(18, 4), OpeCaPoMe_CarTas_me decimal(18, 4), OpeCaPoMe_CvePro_me char(9), OpeCaPoMe_CveStc_me char(8), OpeCaPoMe_DesMer_me char(254), OpeCaPoMe_CanMer_me decimal(18, 6), OpeCaPoMe_CveUni_me char(4), OpeCaPoMe_UniMer_me char(20), OpeCaPoMe_Dim_me char(150), OpeCaPoMe_Cmp_me int, OpeCaPoMe_MatPel_me int, OpeCaPoMe_MatPelDes_me char(2), OpeCaPoMe_CveMpe_me char(6), OpeCaPoMe_CveEmb_me char(6), OpeCaPoMe_DesEmb_me char(150), OpeCaPoMe_PesKgm_me decimal(18, 4), OpeCaPoMe_ValMer_me decimal(18, 4), OpeCaPoMe_MonMer_me char(4), OpeCaPoMe_FraAra_me char(20), OpeCaPoMe_Uuid_me char(20), OpeCaPoMe_PedImp_me char(254)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoMeGi'").Length = 0 Then
            ' OpeCaPoMeGi_PtrGi_me is a plain int with no constraint declared, so the database
            ' accepts any value in it.
            strNvaTab = "CREATE TABLE OpeCaPoMeGi (OpeCaPoMeGi_Con int PRIMARY KEY IDENTITY, OpeCaPoMeGi_PtrGi_me int, OpeCaPoMeGi_InsGi_me char(6), OpeCaPoMeGi_NumGui_me char(100), OpeCaPoMeGi_DesGui_me char(254), OpeCaPoMeGi_PesGui_me decimal(18, 4)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoMeCt'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCaPoMeCt (OpeCaPoMeCt_Con int PRIMARY KEY IDENTITY, OpeCaPoMeCt_PtrCt_me int, OpeCaPoMeCt_InsCt_me char(6), OpeCaPoMeCt_CanTra_me decimal(18, 4), OpeCaPoMeCt_IdOri_me char(10), OpeCaPoMeCt_IdDes_me char(10), OpeCaPoMeCt_CveTra_me char(4)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoMeDm'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCaPoMeDm (OpeCaPoMeDm_Con int PRIMARY KEY IDENTITY, OpeCaPoMeDm_PtrDm_me int, OpeCaPoMeDm_InsDm_me char(6), OpeCaPoMeDm_UniPesMer_me char(6), OpeCaPoMeDm_PesBruMer_me decimal(18, 4), OpeCaPoMeDm_PesNetMer_me decimal(18, 4), OpeCaPoMeDm_PesTarMer_me decimal(18, 4), OpeCaPoMeDm_NumPieMer_me decimal(18, 4)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If


        cmdNvaTab.Connection = cnnNvaTab
        If _SchemaTable.Select("TABLE_NAME = 'OpeCaPoFt'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCaPoFt (OpeCaPoFt_Con int PRIMARY KEY IDENTITY, OpeCaPoFt_Fac_Ft char(12), OpeCaPoFt_TipFig_ft char(4), OpeCaPoFt_RfcFig_ft char(20), OpeCaPoFt_NumLic_ft char(18), OpeCaPoFt_NomFig_ft char(254), OpeCaPoFt_RegId_ft char(40), OpeCaPoFt_ResFis_ft char(4), OpeCaPoFt_ParTra_ft char(6), OpeCaPoFt_Calle_ft char(150), OpeCaPoFt_NumExt_ft char(40), OpeCaPoFt_NumInt_ft char(40), OpeCaPoFt_Col_ft char(150), OpeCaPoFt_Loc_ft char(150), OpeCaPoFt_Ref_ft char(150), OpeCaPoFt_Mun_ft char(150), OpeCaPoFt_Edo_ft char(40), OpeCaPoFt_Pai_ft char(4), OpeCaPoMe_Cp_ft char(15)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If

        cnnNvaTab.Close()
        cnnNvaTab.Dispose()

        ' A second connection is opened for OpeSerie, yet the check still uses the snapshot read
        ' at the start. OpeSerie's presence is therefore judged from that earlier listing.
        cnnNvaTab = New SqlConnection
        cnnNvaTab.ConnectionString = modstrcnnBDOpe
        cnnNvaTab.Open()
        cmdNvaTab.Connection = cnnNvaTab

        If _SchemaTable.Select("TABLE_NAME = 'OpeSerie'").Length = 0 Then
            ' OpeSerie_Cve is the primary key, so inserting two rows with the same key fails.
            ' Because char(20) pads with spaces, SQL Server treats keys that differ only by
            ' trailing spaces as equal.
            strNvaTab = "CREATE TABLE OpeSerie (OpeSerie_Cve char(20) PRIMARY KEY,OpeSerie_Ins char(6), OpeSerie_Prv char(5), OpeSerie_FacCom char(15), OpeSerie_FecCom datetime, OpeSerie_Ped char(20), OpeSerie_FecPed datetime, OpeSerie_Cli char(5), OpeSerie_FacVta char(15), OpeSerie_FecVta datetime, OpeSerie_FecIns datetime, OpeSerie_AduPed char(20)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
        End If


        cnnNvaTab.Close()
        cnnNvaTab.Dispose()
        '----------------------------07/11/2018-----------------------------------
        strVersion = "ALTER TABLE OpeCli ALTER COLUMN OpeCli_Nom char(150)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpeDoc ALTER COLUMN OpeDoc_Nom char(150)"
        Actualiza_BDOpe()
        '------------------08/11/2018---------------------------------------------
        strVersion = "ALTER TABLE OpePrm ADD OpePrm_CtaIeps char(19)"
        Actualiza_BDOpe()

        strVersion = "ALTER TABLE OpePrm ADD OpePrm_NomCtaIeps char(100)"
        Actualiza_BDOpe()
        '-------------------------------------------------------19/04/2019
        strVersion = "CREATE TABLE OpeMovDsc (OpeMovDsc_Cve char(18), OpeMovDsc_Ins char(6), OpeMovDsc_PorDsc decimal (18, 4)) "
        Actualiza_BDOpe()

    End Sub


End Class
