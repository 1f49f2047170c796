Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.Drawing.Imaging
Imports ZXing
Imports ZXing.QrCode
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region "Declara Variables"
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new instance to the
    ''' field moves those handlers to it, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents tbbCfd As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ContextMenu and ContextMenuStrip are separate menu systems. A control shows the one assigned
    ''' to its ContextMenu or ContextMenuStrip property, and their items use different classes
    ''' (MenuItem against ToolStripMenuItem).
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGrid shows columns through the DataGridTableStyle whose MappingName matches the bound
    ''' table name. If the names differ, the grid falls back to default columns.
    ''' </summary>
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu

#Region "Cuadrícula de Detalle (Diario)"

#End Region

    '*** Variable global para manejo de archivos
    ''' <summary>
    ''' A Stream held in a field keeps its file handle for the life of the form unless it is closed
    ''' or disposed.
    ''' </summary>
    Dim stmRuta As System.IO.Stream

    'Para controlar aplicaciones


    'Para el nombre de las Cuentas Contables

    '*** Variables para constantes

    '*** Variables Para Formatos


    'Clases SQL para manejar las Claves del SAT
    Dim darCveS As SqlDataReader
    Dim strCveS As String

    'Clases SQL para manejar las Unidades del SAT
    Dim darUniS As SqlDataReader
    Dim strUniS As String

    '*** Clases SQL para manejar las cuentas de Catalogo
    Dim darCnt As SqlDataReader
    Dim strCnt As String

    '*** Clases SQL para manejar la Cuenta de Catalogo
    Dim strCnt5 As String

    '*** Clases SQL para manejar unidades de peso y medida
    Dim darUpc As SqlDataReader
    Dim strUpc As String

    '*** Clases SQL para manejar Clientes
    Dim strCli As String

    '*** Clases SQL para manejar Clientes
    Dim strSum As String

    '*** Clases SQL para manejar Saldos
    Dim strSal As String
    Dim darSal As SqlDataReader

    '*** Clases SQL para manejar Cobrador
    Dim strCoc As String
    Dim darCoc As SqlDataReader
    Dim davCocO As DataView

    '*** Clases SQL para manejar las Series
    Dim darSerie As SqlDataReader
    Dim strSerie As String

    '*** Clases SQL para manejar las zonas
    Dim darZon As SqlDataReader
    Dim strZon As String

    '--- Actualizar Horas de Servicio
    Dim strHoj As String

    '--- para el SubMenu: Pasar RFC actualizado a Movimientos SAT
    Dim strRfc5 As String

    '*** Clases SQL para Manejar insumos
    Dim darIns As SqlDataReader
    Dim strIns As String

    '*** Clases SQL para Manejar Registros
    Dim darReg As SqlDataReader
    Dim strReg As String

    '*** Clases SQL para Manejar Operaciones
    Dim darOpe As SqlDataReader
    Dim strOpe As String

    Dim darPed As SqlDataReader
    Dim strPed As String

    '*** Clases SQL para manejar el costo por departamento
    Dim strCdx As String
    Dim darCdx As SqlDataReader

    '*** Clases SQL para Manejar Precio
    Dim strPre As String
    Dim darPre As SqlDataReader

    Dim strTri As String
    Dim darTri As SqlDataReader

    '*** Clases SQL para manejar el costo por departamento
    Dim strCdx2 As String
    Dim darCdx2 As SqlDataReader

    Dim strCdx3 As String
    Dim darCdx3 As SqlDataReader

    '*** Clases SQL para manejar el costo por departamento
    Dim strCdxUb As String
    Dim darCdxUb As SqlDataReader

    '*** Clases SQL para manejar el costo por insumo
    Dim strCdxIns As String
    Dim darCdxIns As SqlDataReader

    '*** Clases SQL para Almacenes 

    Dim darAlm As SqlDataReader
    Dim strAlm As String

    '*** Clases SQL para manejar Ordenes de compra
    Dim strFec As String


    Dim darHse As SqlDataReader
    Dim strHse As String

    Dim strOc As String

    '*** Clases SQL para Manejar folio de Facturación Electrónica
    '*** Folios de CFDs
    Dim darFolFe As SqlDataReader
    Dim strFolFe As String

    '*** Clases SQL para manejar los documentos
    Dim darDoc As SqlDataReader
    Dim strDoc As String

    Dim darDoc2 As SqlDataReader
    Dim strDoc2 As String

    'Clases SQL para Folios
    Dim darFol As SqlDataReader
    Dim strFol As String

    '*** Clases SQL compras
    Dim darCompras As SqlDataReader
    Dim strCompras As String

    'Clases SQL Ciudades
    Dim darCiudades As SqlDataReader
    Dim strCiudades As String

    'Clases SQL para Empresas
    Dim strDatos As String

    '*** Clases SQL Tabla de IVA
    Dim darIva As SqlDataReader
    Dim strIva As String

    '*** Clases SQL para Manejar Movimientos
    Dim darMov As SqlDataReader
    Dim strMov As String

    Dim darIni As SqlDataReader
    Dim strIni As String

    '*** Clases SQL para Manejar Agentes
    Dim darAge As SqlDataReader
    Dim strAge As String

    '*** Clases SQL Para Mannejar Porcentaje de Iva
    Dim darPorIva As SqlDataReader
    Dim strPorIva As String

    'Clases SQL para manejar los proveedores
    Dim darProveedores As SqlDataReader
    Dim strProveedores As String

    'Para manejar los select
    Dim darSel As SqlDataReader
    Dim strSel As String

    '*** Clases SQL para manejar los grupos de servicio
    Dim darGpo As SqlDataReader
    Dim strGpo As String

    '*** Clases SQL para manejar el concepto de la poliza
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String

    '*** Clases SQL para manejar las polizas
    Dim darPol As SqlDataReader
    Dim strPol As String

    '*** Clases SQL para manejar los tipos de poliza
    Dim darTipPol As SqlDataReader
    Dim strTipPol As String

    '*** Clases SQL para manejar Nivel de Informacion
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String

    '*** Variable para maner los reg. de la Tabla CLIENTES
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow
    Dim dr6 As DataRow
    Dim dr7 As DataRow

    '*** variables para los Campos de   CATFAC
    Dim strInsX As String
    Dim strDesX As String
    ''' <summary>
    ''' Quantities, prices and amounts held as text are converted under Option Strict Off using the
    ''' current culture. "1,5" and "1.5" can therefore parse to different numbers depending on the
    ''' machine's regional settings.
    ''' </summary>
    Dim strCanX As String
    Dim strUcoX As String
    Dim strUniX As String
    Dim strExtX As String
    Dim strTivX As String

    '*** variables Globales
    Dim strFac As String
    Dim strDes As String
    Dim strUni As String

    ''' <summary>
    ''' Existence flags start as False and, being fields, stay as last set until cleared. A flag
    ''' left True by an earlier lookup reads as if the current lookup had succeeded.
    ''' </summary>
    Dim bolExisteDoc As Boolean    'Para indicar que existe Documento
    Dim bolNuevoCdx As Boolean    'Para indicar la existencia de Costo x U x B
    Dim bolExisteAge As Boolean   '*** Para manejar la existencia del Agente
    Dim bolExisteGpo As Boolean    'Para indicar que el Grupo existe
    Dim bolExistePed As Boolean    'Para indicar que el Pedimento existe
    Dim bolExisteZon As Boolean    'Para indicar que la Zona existe
    Dim bolErrTem As Boolean

    Dim bolErrorTimbrar As Boolean
    Dim bolError As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteCiu As Boolean
    Dim bolExisteUpc As Boolean


    'Creadas para acceder a BD de Contabilidad:
    Dim strCtaCntCom As String
    Dim strNomCtaCntCom As String
    Dim strCtaCntVta As String
    Dim strNomCtaCntVta As String
    Dim strInsCnt As String

    Dim strCsv As String
    Dim intMensaje As Integer
    ''' <summary>
    ''' Because this is an Object and Option Strict is Off, every comparison or member call on it is
    ''' resolved at run time. A type mismatch shows up only as an exception when that line executes.
    ''' </summary>
    Dim Respuesta As Object

    '*** Variables Temporales
    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intDoc As Integer
    Dim intKont As Integer
    Dim intMaxPed As Integer
    Dim intK As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String
    Dim strTip As String
    Dim strMon As String
    Dim strClave As String
    Dim strClaveIns As String
    Dim strClaveInsX As String
    Dim strTxt As String
    Dim strClaveCxc As String
    Dim strNumSer As String

    '*** Para manejar el mensaje de error

    '*** Para manejar el Url de la pagina de Sucursales

    '*** Vector de checkbox

    '*** Para manejar el max o min

    '*** Para manejar el Iva
    Dim decIva As Decimal
    Dim decPiv As Decimal

    '*** Para manejar el Tipo de Cambio
    Dim decTca As Decimal
    Dim decCan As Decimal
    Dim decCanA As Decimal
    Dim decSur As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal

    '*** Para los costos por almacen y mes
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal

    '*** Para manejar la Tabla de Iva
    Dim strTabIva As String
    Dim strTiv As String

    '*** Para manejar las fechas
    Dim strFechaG As String
    Dim strFechaG2 As String

    '*** Para manejar el porcentaje de iva
    Dim decPorIva As Decimal
    Dim intCveTabIva As Integer
    Dim decTem As Decimal

    '*** Para manejar el iva de los insumos 
    Dim decIvaIns As Decimal

    '*** Para manejar el precio del insumo
    Dim decPco As Decimal

    '*** Para manejar el insumo de la tabla de concentrado
    Dim strLblInsAnt As String

    '*** Para manejar la informacion de Pedimentos
    Dim strNumPed As String
    Dim strFecPed As String
    Dim strAduPed As String

    '*** Para manejar el archivo del log
    Dim strLinea As String

    '*** Para manejar las cuentas y nombres de clientes, almacenes e iva
    Dim strCtaAlm As String
    Dim strCtaIva As String
    Dim strCtaCli As String
    Dim strCtaCli2 As String
    Dim strNomAlm As String
    Dim strNomIva As String
    Dim strNomCli As String
    Dim strNomCli2 As String
    Dim strPrm As String
    Dim strIvaZon As String
    Dim strFePed As String


    '*** utilizadas en Conceptos de Diario y Bloqueos
    Dim strCta As String
    Dim strNom As String

    '*** Variables globales para controlar la cuenta auxiliar
    Dim strRef As String
    Dim strCon As String
    Dim strCc As String
    Dim strDescripcion As String

    '*** Variable para manejar la abreviatura del Pais
    Dim strPai As String

    '*** Para el estatus del timbrado del XML
    Dim strStaUuid As String
    Dim strUuidX As String
    Dim strRfcX As String

    '*** Mes de Operacion Activo
    Dim strMesOpeAnt As String

    Dim banOC As Integer
    Dim intDias As Integer
    Dim intDv As Integer

    '*** Despliegue de Conceptos del DIARIO
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal

    Dim decDif As Decimal
    Dim decTot As Decimal
    Dim decSub As Decimal

    Dim decLinFac As Decimal
    Dim decLinea As Decimal

    Dim decLimCre As Decimal
    Dim decImp As Decimal
    ''' <summary>
    ''' A Date field cannot be Nothing. Until it is assigned it holds Date.MinValue, which compares
    ''' earlier than any real date, so an unset due date looks already overdue.
    ''' </summary>
    Dim datVen As Date

    '*** Para manejar los nombres de las Cuentas
    Dim strNomCta As String

    '*** Variables globales para controlar la cuenta auxiliar
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String

    '*** Variable para manejar la Cuenta contable anterior
    Dim strCtaContabAnt As String

    'Para guardar en contabilidad
    Dim strCtaContabX As String

    Dim staCnx As String
    Dim strPdf As String

    Dim strClavePol As String
    Dim staCnxCxc As String

    Dim strSta As String

    '*** Para manejar la Descripcion de las polizas
    Dim strDescPol As String
    Dim strFolioCnt As String

    '*** Para manejar la existencia de los datos
    Dim bolExisteNivInf As Boolean 'Para identificar la existencia del Nivel de Informacion
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean 'Para identificar la existencia del Registro
    Dim bolExistePrv As Boolean  '*** Para manejar la existencia del proveedor

    Dim bolStaErr As Boolean
    ''' <summary>
    ''' The retention totals are fields too, so the same reset-before-accumulating rule applies to
    ''' them.
    ''' </summary>
    Dim decTotRetIsr As Decimal
    Dim decTotRetIva As Decimal
    Dim strIncFolio As String

    '*** Para manejar los folios
    Dim strFolio As String
    Dim intFolio As Integer
    Dim intFolioCheque As Integer

    '*** Para el monitoreo de almacenes en consulta de Movimientos
    Dim intFolioCnt As Integer
    ''' <summary>
    ''' Integer tops out at 2,147,483,647. With Visual Basic's default overflow checking, adding 1
    ''' past that throws OverflowException instead of wrapping.
    ''' </summary>
    Dim intFolioFac As Integer 'VARIABLE QUE ALMACENA EL FOLIO DE LA FACTURA NUEVA 

    Dim decIni As Decimal
    Dim decEnt As Decimal
    Dim decSal As Decimal
    Dim decCanInvFisicoInicial As Decimal
    Dim decExi As Decimal
    Dim decDsc As Decimal
    Dim decCar As Decimal
    Dim decAbo As Decimal
    Dim decSaldo As Decimal
    Dim decSalDisp As Decimal
    Dim decSaldoVenc As Decimal

    Dim strFiltro As String
    Dim strFilTip As String
    Dim strFilAlm As String
    Dim strFilIns As String
    Dim strFilSta As String

    '*** para manejar los mensajes del dataguid
    Dim strMsgAnt As String

    Dim strEmail As String
    Dim strEmail1 As String
    Dim strEmail2 As String
    Dim strEmailX As String

    '*** Para manejar el combo de ACTIVO / PASIVO
    Dim strClaveTabRef As String

    '*** Para descontinuar paginas web
    Dim strVecSel As String

    'Obtiene las 2 primeras digitos de las cuentas anexas:
    Dim strCta1 As String
    Dim strCta2 As String
    Dim strDesCta1 As String
    Dim strDesCta2 As String

    '**** Variables para Imprimir
    Dim strNomIns As String '*** Variable para asignar los Insumos
    Dim strEdo As String
    Dim strPedimento As String
    Dim strFecPedimento As String
    Dim strNumFac As String
    Dim strTipo As String
    Dim strFolIni As String
    Dim strFolFin As String
    Dim strMensaje As String

    Dim strFilFec As String

    '*** Para el Tipo de Precio
    Dim intSel As Integer
    Dim intTabPre As Integer
    Dim intU As Integer


    '*** Para Mantener Valores Iniciales Ocultos
    Dim bolExisteReg As Boolean
    Dim bolBan As Boolean
    Dim bolExisteTipPol As Boolean
    Dim bolErrorPol As Boolean
    Dim bolExisteSerie As Boolean

    'Para manejar la concurrencia de multiples peticiones
    Dim bolPos As Boolean

    '*** Para identificar el uso de los ssl
    Dim bolSsl As Boolean

    '*** Para manejar Servicio Interrumpido
    Dim bolInter As Boolean

    '*** Para manejar las autorizaciones del CFD - Facturaelectronica.com
    Dim intAut As Integer

    '*** Para manejar Facturacion de Renta de Equipos
    Dim intPed As Integer
    Dim intPos As Integer
    Dim intII As Integer

    Dim intRegFisEmp As Integer   'Para el manejo del Regimen Fiscal de la empresa

    '*** Nivel 1

    '*** Para uso del Nivel 2
    '***

    '*** Para manejar los Ver2 y Ver4
    Dim strVecB64 As String        'Nombre del archivo temporal que contiene las imagenes
    Dim strB64 As String           'Para controlar la imagen v4
    Dim intS As Integer
    Dim intX As Integer
    Dim intSsl As Integer
    Dim strSpa As String           'Utilizada para borrar espacios

    '***
    Dim strR As String

    '*** Seguridad

    Dim datFecFe As Date
    Dim strFecFe As String

    Dim strPath1 As String
    Dim strPath2 As String

    Dim strEmaGrl As String
    Dim strEmaZon As String
    Dim strAsunto As String

    '*** Para Grabar Clientes
    Dim modRfcX As String
    Dim mCliRfcX As String


    '*** Variable para manejar la CADENA ORIGINAL
    Dim strCadOri As String

    ''' <summary>
    ''' Like the other Date fields, this holds Date.MinValue until assigned, not Nothing.
    ''' </summary>
    Dim datFecCad As Date

    '*** Para manejar los RFC
    Dim strRfc As String
    Dim strRfcAnt As String

    '*** Para manejar la digita verifacdora
    Dim strVecDv As String
    Dim strDv As String

    '*** Archivos
    Dim strArch As String
    Dim strPath As String
    Dim strMsg As String
    Dim strPF As String

    '*** Directorio de Texto
    Dim strDirTxt As String

    '*** Para manejar la clave de la ciudad
    Dim strCveCiu As String
    Dim strAnoCve As String
    Dim strAnoPre As String

    '*** Para manejar la exustencia en B.D.
    Dim bolExiste As Boolean
    Dim bolOK As Boolean
    Dim bolResp As Boolean
    Dim bolErr As Boolean

    Dim intKI As Integer
    Dim intTot As Integer
    Dim intKJ As Integer
    Dim intRes As Integer
    Dim intErr As Integer

    '*** Para manejar los folios
    Dim datFecha As Date
    Dim datFecPre As Date
    Dim strOrdCom As String
    Dim strOrdPor As String
    Dim certificadoSello As String
    Dim claveCertSello As String
    Dim CertificadoPac As String
    Dim ClaveCertPac As String
    Dim cfdiBase As String
    Dim archxml As String
    Dim xsltCadenaoriginal As String
    Dim esquemaCFDv4 As String

    '*** Variables necesarias para timbrar CFDI
    Dim dllxml As String

    Dim strCadOriTim As String
    Dim strCerSatTim As String
    Dim strFecTim As String
    Dim strSelSatTim As String
    Dim strUuidTim As String
    Dim strMsgTim As String
    Dim strStaTim As String
    Dim strDocXml As String
    Dim strSelloCfd As String
    Dim strNomCc As String

    Dim bolTimbrar As Boolean
    Dim bolFacturado As Boolean

    Dim decSubtotal As Decimal
    Dim decTotal As Decimal
    Dim decDec As Decimal

    Dim strImp As String
    Dim strEnt As String
    Dim strDec As String

    '*** Para manejar la Cadena Original
    Dim strResp As String

    Dim strNalExt As String

    '*** Para manejar el archivo PDF
    Dim fs As System.IO.FileStream
    ''' <summary>
    ''' A BinaryReader over a FileStream keeps the file open and locked until it is closed. Closing
    ''' the reader also closes the stream it was built on.
    ''' </summary>
    Dim br As System.IO.BinaryReader

    Dim strPdf1 As String
    Dim strPdf2 As String
    Dim strMarcaAgua As String
    Dim strNomPub As String
    '*** Para manejar el Version de la Factura - Foxpro o C#
    Dim strTipoDeComprobante As String

    '*** Para identificar que la descripcion de la dev. fue tomada en Notas de Venta
    Dim intFolNotaX As Integer

    '*** Para manejar el mes actual de las operaciones
    Dim intMes As Integer
    Dim strNombX As String
    Dim strFactX As String

    Dim strUuid As String

    Dim strCveGpo As String
    Dim strVec As String
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. String.IsNullOrEmpty treats both
    ''' alike, but calling a method such as Trim directly on Nothing throws NullReferenceException.
    ''' </summary>
    Dim strDocXmlAnt As String

    ''' <summary>
    ''' This holds Date.MinValue until assigned, and a Decimal total starts at zero, so an untouched
    ''' pair reads as an empty amount on the earliest possible date.
    ''' </summary>
    Dim datFechX As Date
    Dim decTotaX As Decimal

    'Para manejar los paquetes
    Dim decPaq As Decimal

    '*** Para manejar equipos de facturacion
    Dim strTipCmb As String
    Dim intTipCmb As Integer

    Dim intC As Integer
    Dim inTabPre As Integer

    '*** Para manejar la forma de pago
    Dim intMp As Integer
    Dim intRegFis As Integer
    Dim intForPag As Integer
    Dim intMetPag As Integer
    Dim strCtaPag As String


    ''' <summary>
    ''' Posting amounts are Decimal fields that start at zero. Values from an earlier document stay
    ''' here until they are overwritten or cleared.
    ''' </summary>
    Dim decCliPol As Decimal
    Dim decVtaPol As Decimal
    Dim decIvaPol As Decimal
    Dim decComPol As Decimal

    '*** Variable para darle un solo valor al Subtotal de la Receta 
    Dim decSubTotRecRes As Decimal
    Dim decRecRes As Decimal

    '*** Para Manejar los Remisiones
    Dim strFolAr As String
    Dim strFecAr As String
    Dim strPrvAr As String
    Dim strCliAr As String
    Dim strInsAr As String
    Dim strCvePrvLoc As String
    Dim strCveIns As String
    Dim decCanAr As Decimal
    Dim datFecAr As Date

    '*******************************************************************************************
    '*** Kontpaq FoxPro - Kontpaq C#
    Dim scKont As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

    'Mov. Cdx. Ins:
    Dim strFuente As String
    Dim strDestino As String
    Dim strFecha As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strNumFacRem As String 'Numero de Factura de la Remision
    Dim strFechaGrem As String 'Fecha de GeneraciónRemisiones
    Dim strFechaG1 As String 'Para la Fecha al generar CFDI's
    Dim strAgente As String

    '*** Para Manejar las comisiones
    Dim bolMpAsi As Boolean

    Dim decCms1 As Decimal
    Dim decCms2 As Decimal
    Dim decCms3 As Decimal
    Dim decCms As Decimal
    Dim decCmsTot As Decimal
    Dim decPivPg As Decimal
    Dim decPorDeIva As Decimal

    '*** Variables para manejar retenciones
    Dim decPisr As Decimal
    Dim decPiva As Decimal
    Dim decUltPorIva As Decimal

    '*** Peso
    Dim decPes As Decimal

    '*** Cargar Body
    Dim strMsgError As String

    Dim strCveSat As String
    Dim strUniSat As String
    Dim strCtaPred As String  'Cuenta predominante para Polizas

    Dim strCveSatDes As String
    Dim strUniSatDes As String
    Dim strPsw As String
    Dim strZonFro As String
    Dim bolTmbrar As Boolean
    '*** Nota de Venta
    Dim bolPsw As Boolean

    '*** Para manejar el versión de la factura
    Dim intUsoCfdi As Integer

    '*** Para omitir Iva
    Dim bolIvaCero As Boolean

    '*****
    Dim bolPre As Boolean
    Dim decUltIva As Decimal
    Dim intUltIva As Integer

    Dim intStatus As Integer

    'Para convertir el Método de Pago de FOXPRO (No procede cobro) a Kontpaq (Tarjeta de Credito o a NO identificado)
    Dim intMetPagX As String
    ''' <summary>
    ''' This is also a String, so arithmetic or comparison against numbers on it goes through the
    ''' same implicit conversion and fails the same way on non-numeric text.
    ''' </summary>
    Dim intForPagX As String

    '*** Para identificar la MP y calcular la Comisión
    Dim decA1 As Decimal
    Dim decA2 As Decimal
    Dim decB1 As Decimal
    Dim decB2 As Decimal
    Dim decC1 As Decimal
    Dim decC2 As Decimal

    '*** para sumar varios pedidos 
    Dim decSubSum As Decimal
    Dim decIvaSum As Decimal
    Dim decDscSum As Decimal

    Dim strCnnAnt As String
    Dim strCnnBD As String
    Dim strErr As String
    Dim strErr9 As String

    Dim strTablaIva As String

    '*** Para el cálculo de IVA
    Dim decSubF As Decimal
    Dim decIvaF As Decimal
    Dim decTotF As Decimal
    Dim decTotN As Decimal
    Dim decDisp As Decimal
    Dim decTotD As Decimal
    Dim decPorcIva As Decimal
    Dim decIva8 As Decimal
    Dim decIva16 As Decimal
    Dim strcnnBDOpe As String
    Dim strCre As String
    Dim BolAnoAct As Boolean

    '*** Para manejar la ubicacion 6 
    Dim strUbi_ub As String
    Dim intUbi_ub As Integer

    '*** Variables para el Traslado
    Dim intOri As Integer
    Dim intDes As Integer
    Dim intPtrDes As Integer
    Dim intCdx As Integer
    Dim intCli As Integer
    Dim intXX As Integer

    '*** Para manejar los Complementos
    Dim strTipUbi As String
    Dim strTipFig As String

    '*** Variable para manejar LA CLAVE de la Moneda
    Dim strMp As String

    '*** Para manejar el regimen fiscal de la empresa
    Dim strRegFisEmp As String

    Dim strRf As String

    'Para manejar la nota de venta temporal
    Dim strNomTemp As String

    Dim decExtBas16 As Decimal
    Dim decExtBas8 As Decimal
    Dim decExtBas0 As Decimal

    Dim strNomEmpXml As String

    '*** Para controlar la impresion 
    Dim strNombreEmpresa As String
    Dim strNomEmpA As String

    Dim strMesX As String
    Dim strAnoX As String

    '*** Para manejar el nombre del Comprador del cliente
    Dim strNomCom As String

    '*** Para controlar el cronometro
    Dim intTim As Integer
    Dim intCon As Integer

    '*** para controlar las validaciones
    Dim strTim As String
    Dim strVecTim As String
    Dim strMsgLog As String

    Dim decBasS As Decimal
    Dim decIvaS As Decimal
    Dim decTotS As Decimal
    Dim decTotDsc As Decimal
    Dim decPreLis As Decimal

#End Region
End Class
