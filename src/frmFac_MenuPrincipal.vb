Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Management
Imports CrystalDecisions.CrystalReports
Imports System.IO
Imports Microsoft.VisualBasic.DateAndTime

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ''' <summary>
    ''' A form displayed with Show is disposed when it closes, so it must be created again before
    ''' the next display. A form displayed with ShowDialog is not disposed on close and can be shown
    ''' again.
    ''' </summary>
    Private frmMsgConecSql As frmFac_MsgConecSql

    Private claExhibeLogo As claseExhibeLogo
    Private claLicMacAdr As claseMacAdr
    Private claLicMacAdrVista As claseMacAdrVista
    Private claLeerSSkey As claseLeerSSkey

    ''' <summary>
    ''' The same disposal rule applies here: after a modeless close, this field refers to a disposed
    ''' form.
    ''' </summary>
    Private frmAcceso As frmFac_Acceso
    Private frmAnoOperacion As frmFac_AnoOperacion

    Private claValFormatoFecha As claseValidarFormatoFecha

    Private claLicsServidor As claseLicsServidor
    Private InstalaLicencia As claseInstalaLicencia

    Private ActualizaBDCnt As dllActualizaBDCnt.claActBDCnt
    Private ActualizaBDope As dllActualizaBDOpe.claActBDOpe
    Private ActualizaBDCxc As dllActualizaBDCxc.claActBDCxc

    Private claVersionAut As claseVersionAutorizada

    Private ActualizaSsDat As dllActualizaSsDat.claActSsDat
    Private ActualizaSskey As dllActualizaSsKey.claActSsKey

    Private InstServSierra As dllInstServSierra.claInstServSierra

    ''' <summary>
    ''' With the default pooling, Close returns the physical connection to the pool for reuse. A
    ''' connection left open keeps its pooled connection busy.
    ''' </summary>
    Private cnnBDOpe As SqlClient.SqlConnection
    Private cnnBDOpePrm As SqlClient.SqlConnection
    Private cnnBDOpeCiu As SqlClient.SqlConnection 'Para poder cargar la tabla de ciudades en la variable strbdope diferente a strGConex
    Private cnnBDPdv As SqlClient.SqlConnection
    Private cnnBDPol As SqlClient.SqlConnection
    Private cnnBDCnt As SqlClient.SqlConnection
    Private strcnnBDOpe As String

    ''' <summary>
    ''' All four names take the SqlConnection type, because in VB.NET the As clause applies to every
    ''' name in the list. Each one stays Nothing until a connection is assigned to it.
    ''' </summary>
    Private cnnBDOpeCdx, cnnBDCxc, cnnBDBan, cnnBDOpeSat As SqlClient.SqlConnection

    Private cnnNvaTab As SqlConnection ' Conexión que se usa para abrir una tabla
    Private cmdNvaTab As SqlCommand
    Private strNvaTab As String ' String que se usará como instrucción sql
    'Variables para Ciudades
    Private dapCiudades As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' SqlDataAdapter.Fill adds rows to a table that already exists in the DataSet. Refilling
    ''' without Clear, or without a primary key to merge on, repeats every row.
    ''' </summary>
    Private dasCiudades As DataSet
    Private cmdCiudades As SqlClient.SqlCommand
    ''' <summary>
    ''' A SqlConnection allows only one open SqlDataReader at a time unless MultipleActiveResultSets
    ''' is set in its connection string. A reader kept in a field must be closed before another
    ''' command runs on the same connection, or ExecuteReader and ExecuteScalar throw
    ''' InvalidOperationException.
    ''' </summary>
    Private darCiudades As SqlClient.SqlDataReader
    Private strCiudades As String ' String que se usará como instrucción sql
    'Fin de variables ciudades

    Private windir As String 'Para leer el path de windows
    Private strBDOpe As String
    Private strDir As String

    'Variables para Afectar planes de cta
    Private dapPdv As SqlClient.SqlDataAdapter
    Private cmdPdv As SqlClient.SqlCommand
    Private darPdv As SqlClient.SqlDataReader
    Private dasPdv As DataSet
    ''' <summary>
    ''' A DataView stays tied to the table it was built over. Assigning a new DataTable to datPdv
    ''' leaves davPdv showing the old rows until the view is built again.
    ''' </summary>
    Private davPdv As DataView
    Private datPdv As DataTable

    Private strPdv As String ' String que se usará como instrucción sql
    'Fin de variables para Afectar planes de cta

    'Variables para Pol
    Private dapBanSat As SqlClient.SqlDataAdapter
    Private dasBanSat As DataSet
    Private cmdBanSat As SqlClient.SqlCommand
    Private darBanSat As SqlClient.SqlDataReader
    Private strBanSat As String ' String que se usará como instrucción sql
    'Fin de variables para Pol

    Private dapCnt As SqlClient.SqlDataAdapter
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As SqlClient.SqlCommand

    Private dapOpe As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Filling this DataSet a second time with dapOpe appends to the rows already loaded unless the
    ''' table is cleared first.
    ''' </summary>
    Private dasOpe As DataSet
    Private darOpe As SqlClient.SqlDataReader
    Private cmdOpe As SqlClient.SqlCommand
    Private davOpe As DataView
    Private strOpe As String ' String que se usará como instrucción sql

    'Variables para Cdx
    Private dapCdx As SqlClient.SqlDataAdapter
    Private dasCdx As DataSet
    Private cmdCdx As SqlClient.SqlCommand
    Private strCdx As String ' String que se usará como instrucción sql
    Private davCdx As DataView
    Private datCdx As DataTable
    'Fin de variables para Cdx

    'Variables para Bco
    Private dapBco As SqlClient.SqlDataAdapter
    Private dasBco As DataSet
    Private cmdBco As SqlClient.SqlCommand
    Private strBcoX As String ' String que se usará como instrucción sql
    Private davBco As DataView
    Private datBco As DataTable
    'Fin de variables para Bco

    Private dapRec As SqlClient.SqlDataAdapter
    Private dasRec As DataSet
    Private cmdRec As SqlClient.SqlCommand
    Private strRec As String ' String que se usará como instrucción sql
    Private davRec As DataView
    Private datRec As DataTable

    Private darRec As SqlClient.SqlDataReader
    'Fin de Variable Recepción

    'Variable para Bas
    Private dapBas As SqlClient.SqlDataAdapter
    Private dasBas As DataSet
    Private cmdBas As SqlClient.SqlCommand
    Private darBas As SqlClient.SqlDataReader
    Private strBas As String ' String que se usará como instrucción sql
    Private davBas As DataView
    Private datBas As DataTable
    'Fin de variables para Bas

    'Variables para Ins
    Private dapIns As SqlClient.SqlDataAdapter
    Private dasIns As DataSet
    Private cmdIns As SqlClient.SqlCommand
    Private darIns As SqlClient.SqlDataReader
    Private strIns As String ' String que se usará como instrucción sql
    Private davIns As DataView
    Private datIns As DataTable

    'Para plu
    Private dapPlu As SqlClient.SqlDataAdapter
    Private dasPlu As DataSet
    Private cmdPlu As SqlClient.SqlCommand
    Private darPlu As SqlClient.SqlDataReader
    Private strPlu As String ' String que se usará como instrucción sql
    Private davPlu As DataView
    Private datPlu As DataTable
    'Fin de variables para Ins

    'Variables para Parametros
    Private dapParametros As SqlClient.SqlDataAdapter
    Private dasParametros As DataSet
    Private darParametros As SqlClient.SqlDataReader
    Private cmdParametros As SqlClient.SqlCommand
    Private strParametros As String ' String que se usará como instrucción sql
    'Fin de variables para Parametros

    ' ****************** Variables para Prm *************** 

    'Variables para activar, desactivar y definir cuáles campos de la base de datos los usará la aplicación
    Private dapPrm As SqlClient.SqlDataAdapter
    Private dasPrm As DataSet
    Private darPrm As SqlClient.SqlDataReader
    Private cmdPrm As SqlClient.SqlCommand
    Private strPrm As String ' String que se usará como instrucción sql
    Private strPrmReg As String ' String que se usará como instrucción sql
    'Fin de variables para Prm

    'Variables para utilizar la tabla de bancos
    Private dapBan As SqlClient.SqlDataAdapter
    Private cmdBan As SqlClient.SqlCommand
    Private darBan As SqlClient.SqlDataReader
    Private dasBan As DataSet
    Private strBan As String ' String que se usará como instrucción sql
    Private dapOpciones As SqlClient.SqlDataAdapter
    Private dasOpciones As DataSet
    Private strOpciones As String ' String que se usará como instrucción sql
    Private strNombre As String
    Private strVectorOpciones As String
    'Fin de catálogo de bancos

    'Sección para leer la tabla de años disponibles Anual
    Private cnnBDSEG As SqlClient.SqlConnection
    Private dapAnos As SqlClient.SqlDataAdapter
    Private dasAnos As DataSet
    ''' <summary>
    ''' This reader follows the same one-open-reader-per-connection rule, so it must be closed
    ''' before cmdAnos or any other command reuses its connection.
    ''' </summary>
    Private darTemp As SqlClient.SqlDataReader
    Private strAnos As String
    Private cmdAnos As SqlClient.SqlCommand

    Private strClaveAnos As String

    'Para leer la tabla de versión de la base de datos
    Private dapVersion As SqlClient.SqlDataAdapter
    Private dasVersion As DataSet
    Private cmdVersion As SqlClient.SqlCommand
    Private darVersion As SqlClient.SqlDataReader
    Private strVersion As String ' String que se usará como instrucción sql
    Private strVector As String
    Private strVectorZero As String
    Private intVer As Integer
    Private intKont As Integer
    'Variables para efectuar un select y obtener valores unitarios
    Private strDatos As String
    Private cmdDatos As SqlCommand
    ''' <summary>
    ''' Both names are Integer and start at 0. As fields, they keep their last value between calls.
    ''' </summary>
    Private intIr, intJr As Integer
    Private intSegundos As Integer
    Private strRota As String

    Private bolExisteRegistro As Boolean
    Private bolAutorizaLicencia As Boolean
    Private bolAutorizafecha As Boolean
    Private bolError As Boolean
    Private bolErrLicPc As Boolean ' Error debido a una licencia de windows
    Private strClaveLicencia As String ' Clave de licencia generada por Windows
    Private strVectorAnos As String
    Private strUsuarioSistema As String
    Private strManual As String
    Private strRegistroLicencia As RegistroLicencia
    Private strLicenciaTemporal As LicenciaTemporal
    Private strLicencia As String 'Licencia leida desde la base de datos
    Private strLicenciaSS As String
    Private strNombreFiscalSS As String 'Licencia leida desde la base de datos
    Private strCodigoSS As String 'Licencia leida desde la base de datos
    Private strClaveSS As String 'Licencia leida desde la base de datos
    Private strAutorizacionesSS As String 'Licencia leida desde la base de datos
    Private strStatusPruebaSS As String 'Licencia leida desde la base de datos
    Private strFechaPruebaSS As String 'Licencia leida desde la base de datos
    Private strNumeroAutSS As String 'Licencia leida desde la base de datos
    Private strNumeroStaSS As String 'Licencia leida desde la base de datos
    ''' <summary>
    ''' Both names are DataRow and stay Nothing until a row is assigned, so reading a column before
    ''' then throws NullReferenceException.
    ''' </summary>
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' Both names are String and start as Nothing.
    ''' </summary>
    Private strClaveRec, strClaveBas As String
    Private strFiltro As String

    Private strFilRad As String

    ''' <summary>
    ''' Every name on these lines is Decimal, which holds amounts in base 10. For example, 0.1 + 0.2
    ''' gives exactly 0.3, so money sums do not drift the way Double sums do.
    ''' </summary>
    Private decPmi, decPreVta, decPorCto1, decPorCto2, decCtoRec, decPde As Decimal
    Private decCtoBas, decCto, decFr, decCtoMap, decCtoMao, decCtoEqu, decCtoDir As Decimal
    Private decManInt, decUsoHer As Decimal
    Private decCtoInd, decCtoUni As Decimal
    ''' <summary>
    ''' Counters declared as fields are shared by every method of the form. A loop over intI or intJ
    ''' that calls another method using the same field gets its counter overwritten mid-loop.
    ''' </summary>
    Private intJ As Integer
    Private intI As Integer

    Private intOpc As Integer
    Private intVerCnt As Integer
    Private intMaxOpc As Integer
    ''' <summary>
    ''' An array field declared without bounds is Nothing until ReDim sizes it, and indexing it
    ''' before then throws NullReferenceException. ReDim ctrlMenu(4) gives five elements, indexes 0
    ''' to 4.
    ''' </summary>
    Private ctrlMenu() As MenuItem

    Private intAA As Integer
    Private strClave As String
    Private strClaveCnt As String
    Private Respuesta As Object
    ''' <summary>
    ''' A Process object keeps an operating-system handle until Dispose is called, even after the
    ''' started program has exited.
    ''' </summary>
    Private proLoc As Process
    Private strUrl As String
    Private strPathFs As String
    Private strDirSie As String
    Private strPF As String
    Private strPF2 As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strPathCalc As String
    Private strRegistro As String
    Private strServidor As String
    Private RegSvr As RegistroServidor ' Estructura de datos del servidor
    Private bolExisteLicPc As Boolean
    Private strSelCarp As String
    Private strPathPos As String
    Private strPathTrfOpe As String
    Private strPathBdriveZBack As String
    Private strPathBdriveZBack2 As String
    Private strClaveInt As String
    ''' <summary>
    ''' This is a separate Process field, so starting a program through it does not replace proLoc.
    ''' </summary>
    Private proProc As Process
    Private strCiuA As String
    Private strEdoA As String
    Private strPaiA As String
    Private intRec As Integer
    Private bolExisteRec As Boolean
    Private bolExisteBan As Boolean
    Private intK As Integer
    Private intLinea As Integer
    Private intReg As Integer
    Private intMax As Integer

    'Para 2008
    Private strSupT() As String
    Private strPathOrder As String
    Private strAscb As String
    Private strOrder1 As String
    Private strNumPlu As String
    Private strNomPlu As String
    Private strNcoPlu As String
    Private staCnx As String
    Private staCnxCxc As String
    Private strVectorCnt As String
    Private strBco As String
    Private strArch1 As String
    ''' <summary>
    ''' Prices kept as Decimal add up without binary rounding. For example, three items at 0.10
    ''' total exactly 0.30.
    ''' </summary>
    Private decPr1Plu As Decimal
    Private decPr2Plu As Decimal
    Private decPr3Plu As Decimal
    Private strTipCmb As String
    Private intTipCmb As Integer
    Private intC As Integer
    ''' <summary>
    ''' Integer fields start at 0 until assigned, so 0 here cannot be told apart from an unset
    ''' value.
    ''' </summary>
    Private intRegFis As Integer
    Private intForPag As Integer
    Private intMetPag As Integer
    Private strCtaPag As String
    'VARIABLES PARA MANEJO DE ARCHIVOS TEMPORALES
    Private strSistema As String
    Private strArchivo As String
    Private strMensaje As String
    Private strArch As String
    Private strTem As String
    Private strPath As String
    Private strCveCiu As String
    Private strNom2 As String
    Private strRegTem As RegistroTem ' Estructura de datos del archivo temporal
    Private strTip2 As String
    Private strTipDat As String
    Private RegCarpeta As CARPETA
    Private strPathDocs As String
    Private intSel As Integer
    Private strVerSO As String
    Private strKey As String
    'Para SSKey
    Private strVerSft As String
    Private strVectorCxc As String

    Private strLinea As String
    Private strCnx As String
    Private ExisteCarpeta As Boolean
    Private strManualSis As String
    Private strPathManOpe As String
    Private strDirUti As String

    Private claValUtiKeyDoc As claseValidaUtiKeyDoc

    Private FuncCls As EncDecMD5
    Private strNomSvr As String
    Private strPathSsDat As String
    ''' <summary>
    ''' A StreamReader holds its file open until Close or Dispose, which can block other writers to
    ''' that file.
    ''' </summary>
    Private objStreamReader As StreamReader
    Private objDesencriptado As Object
    ''' <summary>
    ''' A StreamWriter buffers text and holds the file open. Until Flush, Close or Dispose, written
    ''' text may not reach the disk, and the file stays locked.
    ''' </summary>
    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object
    ' Control de versiones operativas con cambios automáticos en la base de datos
    Private intVerCambioBD As Integer
    Private cnnBDAut As SqlClient.SqlConnection
    Private strCnnBDAut As String
    Private claManUsu As claseManualUsuario
    Private claLic As claseLicenciamiento
    Private claLeerLicmacAdr As claseLeerLicMacAdr

    Private dapLic As SqlClient.SqlDataAdapter
    Private cmdLic As SqlClient.SqlCommand
    Private darLic As SqlClient.SqlDataReader
    Private strLic As String
    Private strAutSs As String
    Private strActSft As String
    Private strFue As String
    Private strDes As String
    Private strDoc As String
    Private strSft As String
    Private strDum As String
    Private strVecVarios As String
    Private strSvrSqlCnx As String
    Private strPsw As String

    Private bolFol As Boolean
    Private bolExisteUso As Boolean

    Private intFol As Integer
    Private intTip As Integer
    Private strRfcBco As String
    Private strCveBcoSat As String
    Private strCve As String
    Private strNom As String
    Private strSis As String
    Private strNomEmpXml As String
    Private strNombreEmpresa As String
    Private strNomEmpA As String
    Private strtxt As String
    Private strSiNo As String
    ''' <summary>
    ''' Both names are String.
    ''' </summary>
    Private strLinea2, strArch2 As String 'Variable para imprimir el cfd enviado
    Private decTamArch As Decimal
    Private intMaxTam As Integer
    Private intUsr As Integer
    ''' <summary>
    ''' A Date field starts at Date.MinValue until assigned.
    ''' </summary>
    Private datFecUsr As Date
    'PARA LICENCIAS DE TAREAS PROGRAMADAS
    Private strLicCnt As String
    Private strSvrCnt As String
    Private strLicCxc As String
    Private strSvrCxc As String

#End Region

#Region " Controles "

    Friend WithEvents RepFacturasYCostoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManMensajesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManFacturaciónElectrónicaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManDatosgeneralesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManAltadeFoliosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManInformeMensualDeComprobantesEmitidosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManValidarComprobanteFiscalDigitalSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CorreoElectrónicoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManReEnviarDocumentosAClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManConsultarCorreosEnviadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManCierreAnualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FacturarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepConsPedimentosPedimentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox

    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread. A slow handler freezes the window, and
    ''' ticks never overlap one another. Setting Enabled to False stops further ticks.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Ticks from this timer and Timer2 run one after another on the UI thread, never at the same
    ''' time.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' A StatusBar shows its panels only when ShowPanels is True; otherwise only its Text appears.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls pick images from this list by index. Inserting, removing or reordering images
    ''' shifts what every ImageIndex points to.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents lblMsgBDCxc As System.Windows.Forms.Label
    ''' <summary>
    ''' Each ToolTip component keeps its own text per control. Text set through ToolTip1 is not
    ''' shown by ToolTip2, and the reverse is also true.
    ''' </summary>
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' FileName is meaningful only after ShowDialog returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PicFacEle As System.Windows.Forms.PictureBox

#End Region

End Class
