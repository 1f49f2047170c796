''' <summary>
''' Holds application-wide state as public module fields that any code in the program can read and
''' overwrite: paths, connection and licence values, user identity, document and invoice data,
''' totals, and shared DataView objects. Initialized fields get their values once, when the module
''' is first touched, so later changes to settings or to the current directory do not refresh them.
''' Fields without an initializer start as Nothing for String, zero for numeric types, False for
''' Boolean and Date.MinValue for Date, so callers must assign them before reading them. The only
''' method, Registra_seguridad, copies the current user and activity fields into one shared object
''' and then calls its Registra_Seguridad method.
''' </summary>
Module Module1

#Region "-------------------GENERALES"
    ''' <summary>
    ''' In VB.NET a single As clause applies to every name in the list, so all seven fields here are
    ''' String, and each starts as Nothing.
    ''' </summary>
    Public modSvrSql, modNomSvrSql, modPswSql, modAccBD, modAccBD2, modCnx, modCnxPol As String
    ''' <summary>
    ''' Read from My.Settings only once, when the module is initialized; a later change to that
    ''' setting is not seen here unless this field is assigned again.
    ''' </summary>
    Public modPswSqlNew As String = My.Settings.ClaveAccesoSqlNueva
    Public modSa As String = "sa"
    ''' <summary>
    ''' Kept as a pair with the next field: one uses backslashes and the other forward slashes for
    ''' the same folder, and neither ends in a separator.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack"
    Public modPathVenta2 As String = "/BDrive/ZBack"

    ''' <summary>
    ''' Each of these lines declares two String fields side by side; none is initialized, so each
    ''' stays Nothing until code assigns it.
    ''' </summary>
    Public modstrBDSEG, modstrCnnBDSEG As String
    Public modstrBDOpe, modstrcnnBDOpe As String
    Public modstrBDCnt, modstrcnnBDCnt As String
    Public modstrBDCxc, modstrcnnBDCxc As String
    Public modstrBDPdv, modstrcnnBDPdv As String
    Public modstrBDCxp, modstrcnnBDCxp As String
    Public modstrBDPol, modstrcnnBDPol As String

    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string methods can be called on it before
    ''' any assignment.
    ''' </summary>
    Public modPathUrl As String = ""

    ''' <summary>
    ''' With As New and several names, VB.NET creates a separate DataView for each name, so these
    ''' three are independent objects; each has no Table until code sets one.
    ''' </summary>
    Public modDataView, modDataView2, modDataView3 As New DataView
    Public modDavDoc As New DataView
    Public mdavDoc As New DataView
    ''' <summary>
    ''' These relative paths begin with "\" and carry no drive, so they form a full path only when
    ''' appended to a drive or a folder that has no trailing separator.
    ''' </summary>
    Public modPathDirSie As String = "\Sistemas ZENTRA"
    Public modPathDirUti As String = "\Utilerias ZENTRA\Utilerias de Base de Datos SQL"
    Public modPathDirIns As String = "\Costos\Insumos"
    Public modPathDirRec As String = "\Costos\Recetas"
    Public modPathSierraDocs As String = "\ZentraDocs"
    Public modPathSierraDocsBitMaps As String = "\ZentraDocs\BitMaps"
    Public modPathInsumos As String = "\ZentraDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\ZentraDocs\BitMaps\Recetas"
    ''' <summary>
    ''' Mid(CurDir, 1, 2) keeps the first two characters of the current directory, such as "D:" from
    ''' "D:\Apps\Bin", giving "D:\ZentraDocs\Imag"; it is evaluated once when the module
    ''' initializes, so a later change of current directory does not move these paths.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir, 1, 2) & "\ZentraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir, 1, 2) & "\ZentraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir, 1, 2) & "\ZentraLics"
    Public modPathBD As String = Mid(CurDir, 1, 2) & "\ZentraBD"
    ''' <summary>
    ''' Hard-wired to drive C: and ending in "\", unlike the drive-relative paths above, so a file
    ''' name is appended directly.
    ''' </summary>
    Public modPathBmp As String = "C:\ZentraDocs\BitMaps\"
    Public modQrCodeTxt As String = "QRCode.txt"
    Public modQrCodeBmp As String = "QRCode.bmp"
    ''' <summary>
    ''' Declared with upper bound 10, so the array holds 11 elements, indexes 0 through 10, each
    ''' starting as Nothing.
    ''' </summary>
    Public modLicMacAdr(10) As String


    ''' <summary>
    ''' Both are ordinary public fields, not constants, so any code can overwrite them at run time.
    ''' </summary>
    Public mRfcPubNa As String = "XAXX010101000"
    Public mRfcPubEx As String = "XEXX010101000"

    Public modTipo As String
    Public modAloDes, modAutorizaciones, modAno, modAnoAct, modAnoAnt, modOpciones As String
    Public modFecImp, modFecSta As String
    Public modPolCheck, modVectorAnos, modVecSel As String
    Public modVersionSoftware As String = "Feb-2009"

    ''' <summary>
    ''' Kept as a String, so comparisons against it are text comparisons, while the limit on the
    ''' next line is an Integer.
    ''' </summary>
    Public modSistema As String = "19"
    Public modMaxSistemas As Integer = 50

#End Region

#Region "DISEÑO"
    Public modLogoSierra, modLogoGrande, modLogoChico, modLogoSolo, modSierraNet, modClaveLicencia As String
#End Region

#Region "CATALOGOS"

    Public modCodigo As String

#Region "Insumos"
    Public modClaveIns, modClaveNom, modClaveUco, modClaveBas, modClaveRec As String
    Public modGpoSel, modMarTip, modPorc As String
    Public modClaveUpc As String
    Public modCanImp As String
    Public modConcContab As String
#End Region

#Region "Personal"
    Public modClavePedimento As String
    Public modPassword, modPasswordAcceso As String
    Public modClaveUsuario, modClaveUsuarioAcceso As String
    Public modNombreUsuario, modNombreUsuarioAcceso As String
#End Region

#End Region

#Region "DID"

    ''' <summary>
    ''' Initialized to an empty string, unlike most String fields here, so it can be trimmed or
    ''' concatenated safely before a company is loaded.
    ''' </summary>
    Public modNombreEmpresa As String = ""

#End Region

    ''' <summary>
    ''' Starts False, so access counts as not granted until code sets it.
    ''' </summary>
    Public modAccesoAutorizado As Boolean

#Region "rep `s "
    ''' <summary>
    ''' All Integer fields on these lines default to zero until assigned.
    ''' </summary>
    Public modRep, modRepBas, modRepRec, modStaRep, modTip As Integer
    Public modRecVer, modRecPv, modRecMc, modTotRec As Integer
    Public modInsTot As String
    Public mStaFac, mNotVta As Integer
    Public modInsMp, modInsMo, modInsEq As Integer
    Public modDes, modClaveIva, modTip2, modGrupo, modNombreGrupo, modClaveCiudad As String
    Public modBas, modIns, modAli, modBeb, modTotPlus, modPlus, modTipCom As Integer
    Public modClavePol, modClaveAlm, modClaveCnt, modNomCta, modVecCC, modCtaContab, modCtaIva, modNomCtaIva, modClaveAge, modModTxt, modImpNot, modCliPub, modComent, modClaveTri As String

    Public modCtaComPrv, modNomComPrv, modCtaComCli, modNomComCli As String

    Public modPrecio, modVecCom, modVecFac As String
    Public modConVta As String
    Public modForFac As String
    Public modForPre As String
    Public modForNot As String
    Public ModAge As String
    Public mCieAnu As Integer
    Public modRepIns As Integer


    Public modCarLin As String
    Public modLinFac As String
    Public modClaveZon As String
    Public modZon, ModNomZon As String
    Public modFiltro As String

    Public strLblInsAnt, strNumPed, strFecPed As String

    Public modFacturar As String

    Public modCc As String

#End Region

#Region "CLIPROV"
    Public modAudCxc As String
    Public mCliCve As String
    Public mDes As String
    Public mMensaje As String

    Public modPedImpX, modFecImpX, modAduImpX As String
    Public mCodAgr, modCta As String

    Public mCveSat, mRfcPac, mPathExp As String
    Public modClaveConc, modClaveCat As String
    Public mFeNumCer, mFeNumApr, mFeAnoApr, mFeCadOri, mFeSelDig, mFePedImp, mFeFecImp, mFeAduImp, mFeFecDoc, mFeSer As String
    Public mFeRutSel, mFeSelPsw, mFeRutCer As String
    Public mFeCer, mFeCadCer, mFeFol, mFac, mCli, mCopia, mFec, mQrcode As String
    Public mSelloSat, mUsuPac, mPswPac, mFecCert, mCadOriCerSat, mNomPac, mCertSat, mUuid As String
    Public mDiasCred As String
    Public mNumPac As Integer
    '***************************
    Public mDatFecApr As Date
    Public mLeyenda As String
    Public mBolSoloGrabar As Boolean
    Public mdblLic As Decimal

#End Region

#Region "Empresa"
    Public modMac As String
    Public modAutorizaLicencia As Boolean

    ''' <summary>
    ''' Members declared with Dim inside a Structure are Public, and the structure is reachable from
    ''' anywhere as Module1.RegEmpresa; as a value type it is copied on assignment.
    ''' </summary>
    Structure RegEmpresa
        Dim strNombreEmpresa As String
    End Structure

#End Region

#Region "Balance`s"


    Public modBalRes, modCtaRes, modCtaAju, modStaExhRep, modTit As String
    Public modSalPrm, modSalPrmDia, modVecSup, modVecPrm, modVecRep As String
    Public modIva, modIvaInc As String
    Public modFechas As String
    Public modTitRep As String
    Public modTitRep2 As String
    Public modTitRep3 As String

    ''' <summary>
    ''' These Decimal fields start at zero, so any division by them before assignment would throw.
    ''' </summary>
    Public modDecIva As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modPctoMin As Decimal
    Public modPctoMax As Decimal
    Public modRecMin As Decimal
    Public modRecMax As Decimal
    Public modInteres As Decimal
    Public modNomMes As String

#End Region

#Region "cartas notas"
    Public modDia As String
    Public modMesOpe As String
    Public modVecAud As String
    Public modExhPol As String
    Public modClavePrv As String
    Public modClaveCli, modDom, modCol, modCiu, modRfc, modFol, modFolDg, modFolMa, modRepPer, modNomRepPer, modCurp, modCp As String

    Public mDomExe, mColExe, mCpExe, mExpEn, mCiuExe, mEdoExe, mPaiExe, mNumExe, mMunExe, mRegFis, mForPag, mMetPag, mMetPagDes, mLugExp, mCtaPag As String
    Public mintForPag, mintMetPag, mintRegFis As Integer
    Public mintUsoCfdi As Integer


    Public modNum, modCodPos, modEdo, modPai, modMun, modCveCiu As String

    Public mPathDocTrf As String

#End Region

#Region "variables para Clientes..."
    Public modAlmRem As String

    Public mCliNom, mCliDom, mCliCol, mCliCiu, mCliMun, mCliEdo, mCliPai, mCliCp, mCliRfc, mCliFol, mCliCurp, mCliNum As String
#End Region

#Region "grupose insumos"


    Public modGpo, modNomGpo, modSel, modNomSel, modImptxt, modTipCxc As String

#End Region

#Region "VARIABLES FACTURA"
    Public mCliRfcXml As String


    Public modCtaIvaF, modNomCtaIvaF As String
    Public modTipoF, modCtaComCliF, modNomComCliF As String
    Public modMensaje As String
    Public modMensaje2 As String


    Public modRevAut As String

    ''' <summary>
    ''' Each of these Decimal accumulators starts at zero; code that reuses them across documents
    ''' must reset them itself, since nothing here clears them.
    ''' </summary>
    Public mIva0, mIva1, mIva2, mIva3 As Decimal
    Public mdecInvIni, mdecInvFin, mdecCom, mdecFac, mdecPor, mdecCto, mdecPorFac, mdecCtoFac As Decimal

    Public mDesEsp As String
    Public mDesLey As String
    Public mHorEnt As String
    Public mTelCli As String
    Public modMsgTra, modSer, mProCli, mCtoVta As String
    Public mTipFac, mTipoFac, mTipFacRep As String
    Public mLugExp2 As String
    Public mFecEnt As Date
    Public mdecAnt, mdecSal, mdecPorRetIsr, mdecPorRetIva, mdecRetIsr, mdecRetIva As Decimal
    Public modTca, modDecTot, modDecPorIva As Decimal
    Public modDecImp, mdecImp, mdecIva As Decimal
    Public mTotIsrRet, mTotIvaRet As Decimal

    Public modAlmCom, modAlmVta As String

    Public modAdu As String
    Public modMoneda As String


#End Region

#Region "VARIABLES PRODUCCION"

    Public modFiltros As String
    Public modClaveSerie, mFolx, modClasif, modStaRei As String
    Public modClaveTipPol As String
    Public modClaveAse, modClaveSer, modClaveHoj, modClaveDep As String
    Public modNomTipPolPro As String

#End Region

#Region "MAIL & MOD"
    Public modStaCnx, modStaCnxCxc As String    'Para las dos conexiones
    Public mMesFe, mRei As String
    Public mSvrSmtp, mCveSmtp, mSegSmtp, mPtoSmtp As String
    Public mDeEmi, mPswEmi, mAsuEmi, mMsgEmi, mPathCfd, mPathPdf, mPathImce, mPathCer, mMail, mCveFolVta As String
    Public modClaveFol As String
    Public modNomCli As String
    Public mPathNotVta As String
    Public mImp, mTipRep As Integer
    Public mIntCnt, mintRep, mRep, mintTipRep As Integer
    Public mAju As Decimal
    Public mstrPor, mstrPorFac, mMsgVta, mMsgCtoVtaFac, mFilGpo, mFilAlm, mNumSuc As String
    Public modClaveCec, modClaveCen, mCveIesp As String
    Public mdecFpVta, mdecFpPag, mdecFpSal, mdecFpImp As Decimal

#End Region

    Public mCliRfcX As String
    Public modRfcX As String

    Public mA01, mA02, mA03, mA04, mA05, mMsg As String
    Public mCliFac, mClaveDes As String

    Public mNomBcoComRec As String

    Public mTcaCal As String
    'mostrar año en reportes
    Public mMsgAnos As String
    Public mMsgPrm As String
    Public mMes As String
    Public mBolNotaDeCredito, mBolXml As Boolean

    'VARIABLES PARA AJUTE DE CUENTAS
    Public mCtaIsrRet As String
    Public mNomCtaIsrRet As String
    Public mCtaIvaRet As String
    Public mNomCtaIvaRet As String
    Public modNomCec As String

    Public mCtaFle, mCtaRecRes As String

#Region "RECLUS`s"

    Public modClai As String
    Public mBolSal As Boolean
    Public mdatFec1, mdatFec2 As Date
    Public mRed As Integer

#End Region

#Region "variables licencia temporal"

    Structure LicenciaTemporal
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
    End Structure

    ''' <summary>
    ''' Both must hold a value before Registra_seguridad runs: strActividad is trimmed there and
    ''' would throw if it were still Nothing.
    ''' </summary>
    Public strTipo, strActividad As String

#End Region
    ''' <summary>
    ''' Declared together with the connection fields below, all of them String and Nothing until
    ''' assigned.
    ''' </summary>
    Public mPathUrl, mstrUrl, mstrPathSvrSqlSft As String


    'VARIABLES DE CONEXIONES ENTRE BASES DE DATOS & DIRECTORIOS
    Public mPswUsr, mPswDoc, mPswSft, mPswUti, mPswSql, mPswBd, mPswSrv, mPswLic As String

    Public modLicPc As String 'Guarda la lic asignada a la pc 
    Public mMsgLic, mBolErrorSS As String
    Public mErrorLeerSvr As Boolean 'para verificar si no marca error al momento leer el servidor 

    Public modCnr, modAutorizacionesDemo, modManualSis, modPathMan As String
    '----Licencia Temporal----
    Public mFecVal As String
    Public mCod As String
    Public mCve As String
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean

    Public mCveIdeCli, mCveIdePrv, mFol, mRfc, mFile As String 'Folio de descarga de CFD`s

    Public mdecPorDes, mdecPorRecRes, mdecPorFle, mdecTot As Decimal
    Public mintCms As Integer
    Public mTipPre As Integer
    Public mAlm As String

    'Detalles de la Licencia
    Public mCveIns As String
    Public mClave As String
    Public mDecCtoPrm As Decimal
    Public mDecCtoPrmAnu As Decimal
    'Facturas X CFDI 3.3
    Public mTipCam As String
    Public mMoneda As String

    Public mUuidRel As String
    Public mTipoDeComprobante As String
    Public mTipRel As String
    Public mUsoCfdi As String
    Public mRfcEmp As String
    Public mBcoEmp As String
    Public mCtaEmp As String
    Public mNumBanEmp As String
    Public mstrSpei As String
    Public mstrFec As String
    Public mstrHor As String
    Public mstrRfcEmi As String
    Public mstrNomEmi As String
    Public mstrBcoEmi As String
    Public mstrCtaEmi As String
    Public mstrRfcRec As String
    Public mstrNomRec As String
    Public mstrBcoRec As String
    Public mstrCtaRec As String
    Public mstrImp As String
    Public mstrCerPag As String
    Public mstrSelPag As String
    Public mstrCadPag As String
    Public mstrCon As String
    Public mstrTipCtaEmi As String
    Public mstrTipCtaRec As String
    Public mBcoEmi As String
    Public mCtaEmi As String
    Public mBolSalir As Boolean
    Public mdatFecSpei As Date
    Public modFechaPed As Date
    Public modFecha As Date

    Public mPathCfdRe As String 'Ruta donde se almacena el XML recibido de proveedores para poder registrar una nota de credito recibida
    Public mPathPdfRe As String 'Ruta donde se almacena el PDF recibido de proveedores para poder registrar una nota de credito recibida

    'VARIABLES INTERNA DE FACTURA
    Public modStrFactura As String
    Public mFiltro As String
    Public modClaveConcepto, modCtaAnt, modNomCtaAnt As String
    ''' <summary>
    ''' These Integer values default to zero, which callers cannot tell apart from an explicit zero.
    ''' </summary>
    Public modFactura, mRe, mTip As Integer
    Public mCp As Integer
    Public mBFolFis As Integer

#Region "carga mediante transaccion"
    Public modVecCxc, modCtaIva2, modNomCtaIva2, modBanco, modPolAbo As String
    Public modClaveBan As String
    Public decTotIvaX As Decimal
#End Region

#Region "pagos con deposito bancario"
    Public mPorcIva As Decimal
    Public mCveBan, mNomBan, mCtaBan, mCntBan, mCtaBanDes As String
    Public mRfcBenef, mNomBenef, mPoliza, mBanOri, mCtaBanOri, mBanDes, mCntBanComp As String
    Public mCveTip As String
    Public modClaveTip, modNatX As String
    Public mNumBcoEmi As String
    Public mNumBcoRec As String
    Public mCveBcoSatRec As String
    Public mCtaBcoSatRec As String
    Public mCveBcoSat As String
    Public mNomBcoSatRec As String
    Public mCtaIvaPorPag As String
    Public mNomCtaIvaPorPag As String
    ''' <summary>
    ''' Integer flags that start at zero.
    ''' </summary>
    Public mRecEle, mBco, mRem, mFacRec As Integer
    Public mRfcBcoEmi, mRfcBcoRec, mCtaBcoEmi, mCtaBcoRec, mNomBcoEmi, mNomBcoRec, mCntBcoRec, mCntBcoComRec As String
    Public mTitFac As String
#End Region

#Region "VARIABLES PARA CARTA PORTE FACTURACION"
    Public mTraInt_cp, mEntSal_cp, mCvePai_cp, mViaEntSal_cp, mIdCCP_cp As String
    ''' <summary>
    ''' All of these Decimal totals begin at zero and are shared program-wide, so a document built
    ''' while another is in progress would overwrite the same values.
    ''' </summary>
    Public mdecPesBru_me, mdecPesNet_me, mdecTotMer_me, mdecImpTas_me, mdecDsc, mdecIvaTot, mdecIeps, mdecIepsXml As Decimal
    Public mUniPes_me As String
    Public mNomEmpXml As String
    Public mNomCliXml As String
    Public mVecVerCxc As String

    Public mTipPerSct_tr, mNumPerSct_tr, mCnfVeh_tr, mPlaVeh_tr, mAnoVeh_tr, mAsegRes_tr, mPolRes As String
    Public mAseMed_tr, mPolMed_tr, mNomCom As String
    Public mAseCar_tr, mPolCar_tr, mSubTip_tr, mPlaRem_tr, mSubTip2_tr, mPlaRem2_tr As String

    Public mCvePro, mCveUni, mRegFisEmp, mRegFisEmpNom As String
    Public modPed As String

    Public mdecDistRec_cp, mdecPriSeg_tr, mdecPorRetIsrResico, mdecSub As Decimal

    Public mdecPesoBrut_tr, mdecPesoBrutVehicular_tr As Decimal

    Public mRowData, mPlaRemDes_tr, mPlaRemDes2_tr, mSubTipDes_tr, mSubTipDes2_tr, mChkRemolq_Tr As String
    Public mFechaHoraSalidaLlegada As String

    Public mCtaIeps, mNomCtaIeps As String

    Public mQrCodeCartaPorteBmp As String = "QRCodeCartaPorte.png"

#End Region

#Region "carga opcional para agente aduanal de PV"
    ''' <summary>
    ''' All seven are Integer and start at zero.
    ''' </summary>
    Public mn1, mn2, mn3, mn4, mn5, mCerSes, mMulRem As Integer

    Public mCnxPdv, mCnxOpe, mCnxCxc, mCnxCnt, mCnxDot, mNomSvr, mTipCnx, mVecCnx As String

    Public mMailRem As String


#End Region
    Public mPrv, mDocF, mHoj, mNumPrv As String

    Public mVecLic As String


    'Para consultar el registro del Servidor & de la copia local

    Public mResolucion As String
    Public mRes As Integer
    ''' <summary>
    ''' Initialized to 160; the unit depends on the code that reads it.
    ''' </summary>
    Public mTimeOut As Integer = 160
    ''' <summary>
    ''' Default screen size of 1024 by 768, kept in Integers that any form can overwrite.
    ''' </summary>
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768

    ''' <summary>
    ''' Given the same value, 1024, as the default width above, but the two fields are independent.
    ''' </summary>
    Public intLongReg As Integer = 1024

    Structure RegistroTem
        Dim RegTem As String
    End Structure

    Structure RegistroServidor
        Dim RegistroSql As String
    End Structure

    ''' <summary>
    ''' Every member is a String, so numeric or date content such as the test date or the
    ''' authorization counts must be parsed by the code that reads it.
    ''' </summary>
    Structure RegistroLicencia
        Dim Licencia As String
        Dim NombreFiscal As String
        Dim Codigo As String
        Dim Clave As String
        Dim Autorizaciones As String
        Dim StatusPrueba As String
        Dim FechaPrueba As String
        Dim NumeroAut As String
        Dim NumeroSta As String
        Dim NumRemAut As String
        Dim LicPc As String
        Dim Cnx As String
        Dim ValidBin As String  '  si vale cero es XML y Documentos solamente, si vale uno es internet y firma digital 
    End Structure

    Structure RegistroLicPc
        Dim RegLicPc As String
    End Structure

    Structure RegistroCnt
        Dim Registro As String
    End Structure

    ''' <summary>
    ''' Both grid references start as Nothing and only point to a grid after code assigns one, so
    ''' readers must check for Nothing first.
    ''' </summary>
    Public mGrd As DataGrid
    Public mGrdView As DataGridView

    ''' <summary>
    ''' Dim at module level makes this field Private to the module, unlike the Public fields around
    ''' it.
    ''' </summary>
    Dim bolError As Boolean

    ''' <summary>
    ''' One instance, created when the module initializes, is shared by every caller; its property
    ''' values stay from the previous call until Registra_seguridad overwrites them.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad


    ''' <summary>
    ''' Sets all four properties of the shared object before calling its Registra_Seguridad, so a
    ''' record always carries the current values. The user name and activity are trimmed, while the
    ''' user key and type are passed as they are. modNombreUsuarioAcceso and strActividad must not
    ''' be Nothing, or the Trim call throws before anything is recorded.
    ''' </summary>
    Sub Registra_seguridad()

        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim

        claRegSeg.Registra_Seguridad()

    End Sub


#Region "Variables globales de Licenciamiento"
    ''' <summary>
    ''' Initialized to a fixed host name at module start; code can replace it at run time.
    ''' </summary>
    Public mSvr As String = "licserver.example"


#End Region
    Public mLicPc, mLicAutPc As String
    Public modStrSort, modStrFiltro As String

    'PARA EMPRESA 
    Public modClave, modNol, modNoc As String
    Public modIntCnx, modAut, modAc As Integer

    'PARA GENERAR MOVIMIENTOS POLIZAS EN OPERACION ...
    Public modCtaVta, modCtaVtaNom As String
    Public modClaveGpo, modClaveSel As String

    ''' <summary>
    ''' These Integer fields all default to zero.
    ''' </summary>
    Public modFac, modLoad, modintDigFac, modPol As Integer

    Public modstrImagen As String
    'Formas para seleccion de insumos, recetas..
    Public modImagen As Image
    Public modBan As Integer

#Region "PATHS LOCALES Y DE SVRSIS"
    Public modPathSvrSieSqlHtp, modPathCarpPcHtp, modPathCarpSvrSieHtp As String
    'Archivo Resguardo    
    Public modArchHtp, modTitHtp As String
#End Region

#Region "Catalogo de Codigos de Barras Nivel 1, 2 3 4 5 y 6 y Unidades de Medida"

    Public mSup, mCat, mSub, mPlu, mSta, mCodBar As String
    ''' <summary>
    ''' Declared without New, so it stays Nothing until code assigns a table, whereas the DataViews
    ''' below are created empty.
    ''' </summary>
    Public mdatCodBar As DataTable

    ''' <summary>
    ''' Each of these is a separate empty DataView created when the module initializes; it shows no
    ''' rows until code sets its Table, and the view objects themselves are kept for the life of the
    ''' program.
    ''' </summary>
    Public mdavCdx0 As New DataView
    Public mdavCdx1 As New DataView
    Public mdavCdx2 As New DataView
    Public mdavCdx3 As New DataView
    Public mdavCdx4 As New DataView
    Public mdavCdx5 As New DataView
    Public mdavCdx6 As New DataView
    Public mdavCdxUb As New DataView
    Public mdavCdxMe As New DataView
    Public mdavCdxTr As New DataView
    Public mdavCdxFt As New DataView
    Public mdavIns As New DataView


#End Region

End Module
