Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Net.Mail
Imports System.Management
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports iTextSharp.text
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A Stream holds an operating-system handle until it is closed or disposed. While it is open,
    ''' the file can stay locked against other writers.
    ''' </summary>
    Private stmRuta As System.IO.Stream

    'Declaraciones para cargar datos de la BD
    ''' <summary>
    ''' Close the reader before reusing its connection. A reader left open also keeps that
    ''' connection from going back to the pool.
    ''' </summary>
    Private darCnt As SqlDataReader
    Private strCnt As String

    Private darUpc As SqlDataReader
    Private strUpc As String

    Private strCli As String

    Private strSum As String

    Private strCoc As String
    Private darCoc As SqlDataReader
    Private davCocO As DataView

    Private darSerie As SqlDataReader
    Private strSerie As String

    Private darZon As SqlDataReader
    Private strZon As String

    Private strHoj As String

    Private strRfc5 As String

    Private darIns As SqlDataReader
    Private strIns As String

    Private darReg As SqlDataReader
    Private strReg As String

    Private darOpe As SqlDataReader
    Private strOpe As String

    Private darPed As SqlDataReader
    Private strPed As String

    Private strCdx As String
    Private darCdx As SqlDataReader

    Private strCdxFp As String
    Private darCdxFp As SqlDataReader

    Private strPre As String
    Private darPre As SqlDataReader

    Private strTri As String
    Private darTri As SqlDataReader

    Private strCdx2 As String
    Private darCdx2 As SqlDataReader

    Private strCdx3 As String
    Private darCdx3 As SqlDataReader

    Private strCdxIns As String
    Private darCdxIns As SqlDataReader

    Private darAlm As SqlDataReader
    Private strAlm As String

    Private strFec As String

    Private darHse As SqlDataReader
    Private strHse As String

    Private strOc As String

    Private darFolFe As SqlDataReader
    Private strFolFe As String

    Private darDoc As SqlDataReader
    Private strDoc As String

    Private darDoc2 As SqlDataReader
    Private strDoc2 As String

    Private darFol As SqlDataReader
    Private strFol As String

    Private darCompras As SqlDataReader
    Private strCompras As String

    Private darCiudades As SqlDataReader
    Private strCiudades As String
    Private strDatos As String

    'Ene 15/05 Partidas con iva
    Private darIva As SqlDataReader
    Private strIva As String

    'Declaraciones para los movimientos
    Private darMov As SqlDataReader
    Private strMov As String

    'Feb18/03 inventarios
    Private darIni As SqlDataReader
    Private strIni As String

    'Feb18/03 agentes
    Private darAge As SqlDataReader
    Private strAge As String

    'Feb27/03 porcentaje de iva
    Private darPorIva As SqlDataReader
    Private strPorIva As String

    'Feb20/03 compras a proveedores
    Private darProveedores As SqlDataReader
    Private strProveedores As String

    'Feb20/03 seleccionar fila del grdCdx
    Private darSel As SqlDataReader
    Private strSel As String

    'Feb20/03 verificar gpo de empresa
    Private darGpo As SqlDataReader
    Private strGpo As String

    ''' <summary>
    ''' A DataRow stays tied to the table it came from. Refilling or clearing that table does not
    ''' update these fields, which go on pointing at the old row.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr6 As DataRow
    Private dr7 As DataRow

    Private strInsX As String 'variable auxiliar de insumo
    Private strDesX As String 'variable auxiliar de descripción
    Private strCanX As String 'variable auxiliar de cantidad
    Private strUcoX As String 'variable auxiliar de unidad de compra
    Private strUniX As String 'variable auxiliar de precio unitario
    Private strExtX As String 'variable auxiliar de importe del insumo
    Private strTivX As String 'variable auxiliar del tipo de iva del insumo

    Private strFac As String 'traslada valor de folio para usarse en frmModFac()
    Private strDes As String 'traslada la descripcion del insumo (en vez del insumo clave)
    Private strUni As String 'traslada el precio unitario
    Private bolExisteDoc As Boolean 'verifica si existe movimiento en la BD
    Private bolNuevoCdx As Boolean 'verifica si se esta agregando una nueva cedula
    ''' <summary>
    ''' The bolExiste flags keep their last value between lookups because they are fields. A lookup
    ''' that does not set one leaves the answer from the previous record, so set each one to False
    ''' before its check.
    ''' </summary>
    Private bolExisteAge As Boolean 'verifica si existe agente en la tabla "Agente"
    Private bolExisteGpo As Boolean 'verifica si existe grupo del agente en tabla "Grupo"
    Private bolExistePed As Boolean
    Private bolExisteZon As Boolean 'verifica si la clave de zona existe en la tabla "Zona"
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteCli As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private bolExisteUpc As Boolean

    Private strCtaCntCom As String 'varialbe de c. contable de la partida actual (para agregar en cdxfp())
    Private strNomCtaCntCom As String
    Private strCtaCntVta As String
    Private strNomCtaCntVta As String

    Private strInsCnt As String
    Private intMensaje As Integer
    Private Respuesta As Object
    ''' <summary>
    ''' These counters are fields, not locals, so a loop that calls another method using the same
    ''' counter shares one variable with it. The called loop leaves the value changed when control
    ''' returns.
    ''' </summary>
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intKont As Integer
    Private intMaxPed As Integer
    Private intK As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String 'clave de ciudad + num sucursal + consecutivo
    Private strClaveIns As String
    Private strTxt As String
    Private strClaveCxc As String
    Private strNumSer As String

    ''' <summary>
    ''' Decimal keeps amounts exact in base ten: 0.1D + 0.2D equals 0.3D, where Double gives
    ''' 0.30000000000000004. Math.Round on Decimal rounds half to even by default, so 2.345 becomes
    ''' 2.34. Pass MidpointRounding.AwayFromZero to get 2.35.
    ''' </summary>
    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decCanA As Decimal
    Private decSur As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private strFechaG As String 'cadena de fecha general (dia/mes/año)
    ''' <summary>
    ''' Text in year/month/day order compares in the same order as the dates only when month and day
    ''' are padded to two digits. Compared as text, the day/month/year form above does not sort by
    ''' date at all.
    ''' </summary>
    Private strFechaG2 As String 'cadena de fecha general invertida (año/mes/dia)
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decIvaIns As Decimal

    Private decPco As Decimal 'Porcentaje de comision


    ''' <summary>
    ''' This is held as text, so it compares as a string and "10" sorts before "9". Convert it to a
    ''' number before comparing or adding one.
    ''' </summary>
    Private strLinea As String 'Almacena el siguiente num de linea en cxc802
    Private strDescPol As String
    Private strCtaAlm As String
    Private strCtaIva As String
    Private strCtaCli As String
    Private strCtaCli2 As String
    Private strNomAlm As String
    Private strNomIva As String
    Private strNomCli As String
    Private strNomCli2 As String

    Private strPrm As String
    Private strIvaZon As String
    Private strFePed As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strCon As String
    Private strCc As String
    Private strDescripcion As String
    Private strPai As String
    Private banOC As Integer
    Private intDias As Integer
    Private intDv As Integer
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decDif As Decimal
    Private decTot As Decimal
    Private decSub As Decimal

    Private decLinFac As Decimal
    Private decLinea As Decimal
    Private decLimCre As Decimal
    Private decImp As Decimal

    ''' <summary>
    ''' An unassigned Date field holds Date.MinValue, which lies below the range of the SQL Server
    ''' datetime type, so passing it unset as a parameter fails. The same applies to datFecFe,
    ''' datFecCad, datFecha and datFecPre.
    ''' </summary>
    Private datVen As Date

    'Cntos=============================================
    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String

    Private strCtaContabAnt As String
    Private strCtaContabX As String

    Private staCnx As String

    Private strPdf As String
    Private strClavePol As String
    Private staCnxCxc As String

    'Aquí van las declaraciones globales de las variables
    Private strSta As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteRegistro As Boolean

    'Declaraciones para confirmación de póliza contable
    Private darCuenta As SqlDataReader
    Private strCuenta As String
    Private darPol As SqlDataReader
    Private strPol As String

    'Declaraciones para el catálogo de tipos de pólizas
    Private darTipPol As SqlDataReader
    Private strTipPol As String

    'Nivel inferior
    Private darNivInf As SqlDataReader
    Private strNivInf As String

    'Folio
    Private strFolio As String
    ''' <summary>
    ''' VB checks integer overflow by default, so incrementing an Integer that holds 2,147,483,647
    ''' throws OverflowException instead of wrapping to a negative number.
    ''' </summary>
    Private intFolio As Integer
    Private intFolioCheque As Integer

    'Declaraciones para manejo del inventario
    Private decIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decCanInvFisicoInicial As Decimal
    Private decExi As Decimal
    Private decDsc As Decimal
    Private decCar As Decimal
    Private decAbo As Decimal
    Private decSaldo As Decimal
    Private decSalDisp As Decimal
    Private decSaldoVenc As Decimal

    'Declaraciones filtro de Cdx
    Private strFiltro As String
    Private strFilTip As String
    Private strFilAlm As String
    Private strFilIns As String
    Private strFilSta As String
    Private strMsgAnt As String

    'Declaraciones email
    Private strEmail As String
    Private strEmail1 As String
    Private strEmail2 As String
    Private strEmailX As String

    Private strClaveTabRef As String 'almacena la clave de la taba de ref(Exi o Cpr)
    Private strVecSel As String 'almacena vector de cuentas de banco con who within
    Private strCta1 As String 'Guarda puros numeros con la longitud de la cuenta más grande en who within
    Private strCta2 As String 'Guarda puros numeros con la longitud de la cuenta en cnd001, con ceros por la derecha para completar long
    Private strDesCta1 As String 'almacena la descripcion de strCta1
    Private strDesCta2 As String 'almacena la descripcion de strCta2
    Private strNomIns As String 'almacena nom del ins, para manejar descuentos

    ''' <summary>
    ''' This is a String, so "1" and "-1" match only as exact text. A value such as "01" or " 1"
    ''' compares unequal unless it is converted first.
    ''' </summary>
    Private strEdo As String 'almacena el estado de venta o inventario/1=positivo, -1 negativo
    Private strPedimento As String 'almacena el numero de pedimento a agregar en la factura
    Private strFecPedimento As String 'almacena la fecha del pedimento
    Private strNumFac As String 'almacena el num de factura que se introduce al grabar
    Private strTipo As String 'Almacena el tipo de documento (especial, ticket, pago, simplificada, normal)
    Private strFolIni As String 'Almacena el folio inicial de una fact o nota que se imprime
    Private strFolFin As String 'Almacena el folio final de una fact o nota que se imprime  

    Private strMensaje As String
    Private strFilFec As String

    Private intSel As Integer 'almacena el num de cheques del referido con '
    Private intTabPre As Integer 'Almacena la tabla que va a apuntar el combo de cmbPre

    Private bolExisteReg As Boolean 'Almacena si existe un registro de isr y iva retenidos
    Private bolBan As Boolean
    Private bolExisteTipPol As Boolean
    Private bolErrorPol As Boolean
    Private bolExisteSerie As Boolean
    Private bolPos As Boolean
    Private bolSsl As Boolean
    Private bolInter As Boolean
    Private intAut As Integer
    Private intPed As Integer
    Private intPos As Integer

    Private strVecB64 As String
    Private strB64 As String

    Private intS As Integer
    Private intX As Integer

    Private intSsl As Integer
    Private strSpa As String
    Private strR As String

    'para envío de mail
    Private datFecFe As Date
    Private strFecFe As String
    Private strPath1 As String
    Private strPath2 As String
    Private strEmaGrl As String
    Private strEmaZon As String
    Private strAsunto As String

    'para revisar los cambios en rfc antes de guardar factura
    Private modRfcX As String
    Private mCliRfcX As String

    Private strCadOri As String 'Almacena la cadena original Cfd
    Private datFecCad As Date

    'para almacenar un path

    'para validación de datos
    Private strRfc As String = ""
    Private strRfcAnt As String
    Private strVecDv As String
    Private strDv As String
    Private strArch As String
    Private strPath As String
    Private strMsg As String
    Private strPF As String
    Private strDirTxt As String

    Private strCveCiu As String
    Private strAnoCve As String
    Private strAnoPre As String
    Private bolExiste As Boolean
    Private bolOK As Boolean
    Private bolResp As Boolean
    Private bolErr As Boolean
    Private intKI As Integer
    Private intTot As Integer
    Private intKJ As Integer
    Private intRes As Integer
    Private intErr As Integer
    Private datFecha As Date
    Private datFecPre As Date
    Private strOrdCom As String
    Private strOrdPor As String

    ''''Variables para CFDi
    Dim certificadoSello As String
    Dim claveCertSello As String
    Dim CertificadoPac As String
    Dim ClaveCertPac As String
    Dim cfdiBase As String
    Dim archxml As String
    Dim xsltCadenaoriginal As String
    Dim esquemaCFDv3 As String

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
    Dim bolTimbrar As Boolean

    'Para formas de pago
    Private decSubtotal As Decimal
    Private decTotal As Decimal
    Private decDec As Decimal
    Private strImp As String
    Private strEnt As String
    Private strDec As String
    Private strResp As String


    'Agosto 15 de 2011, Versión 1.3.8
    Private strNalExt As String 'Para distinguir proveedores nacionales y extranjeros
    Private fs As FileStream
    Private br As BinaryReader
    Private decFpVta As Decimal
    Private decFpPag As Decimal
    Private decFpSal As Decimal
    Private decFpImp As Decimal
    Private strTipCmb As String 'Para saber si el tipo de cambio es fijo o variable
    Private intTipCmb As Integer


    Private intC As Integer
#End Region

    ''' <summary>
    ''' Assigning a new object to a WithEvents field unhooks the Handles methods from the old object
    ''' and hooks them to the new one. Setting the field to Nothing unhooks them.
    ''' </summary>
    Friend WithEvents tbbCfd As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ErrorProvider.SetError with an empty string removes the icon for that control. One provider
    ''' serves every control on the form.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value carries the time of day as well as the date. Use Value.Date when only
    ''' the day should count.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Radio buttons exclude each other only among siblings in the same container. radD and radP
    ''' stay a pair only while both sit in the same group box.
    ''' </summary>
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents txtUni As System.Windows.Forms.TextBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents fraOc As System.Windows.Forms.GroupBox
    Friend WithEvents lblOc As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents mnuConAgr As System.Windows.Forms.MenuItem
    Friend WithEvents lblIns As System.Windows.Forms.TextBox
    Friend WithEvents cmnuPed As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPed As System.Windows.Forms.MenuItem
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNotVta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuComent As System.Windows.Forms.MenuItem
    Friend WithEvents lblCarLin As System.Windows.Forms.Label
    Friend WithEvents lblMsgBDCxc As System.Windows.Forms.Label
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblDescZon As System.Windows.Forms.Label
    Friend WithEvents lblZon As System.Windows.Forms.Label
    Friend WithEvents lblZn As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDls As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents fraDls As System.Windows.Forms.GroupBox
    Friend WithEvents lblDls As System.Windows.Forms.Label
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents lblPrePen As System.Windows.Forms.Label
    Friend WithEvents lblHojPen As System.Windows.Forms.Label
    Friend WithEvents FraPenFac As System.Windows.Forms.GroupBox
    Friend WithEvents lblPre As System.Windows.Forms.Label
    Friend WithEvents lblHs As System.Windows.Forms.Label
    Friend WithEvents mnuConSer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuHojSer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConHojSer As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPre As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConPre As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDsc As System.Windows.Forms.TextBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents PicFacEle As System.Windows.Forms.PictureBox
    Friend WithEvents fraFacEle As System.Windows.Forms.GroupBox
    Friend WithEvents txtPed As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFec As System.Windows.Forms.TextBox
    Friend WithEvents txtAdu As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents btnExhFacEle As System.Windows.Forms.Button
    Friend WithEvents lblFeSer As System.Windows.Forms.Label
    Friend WithEvents lblMail As System.Windows.Forms.Label
    Friend WithEvents lblCopia As System.Windows.Forms.Label
    Friend WithEvents lblFolIni As System.Windows.Forms.Label
    Friend WithEvents fraFe As System.Windows.Forms.GroupBox
    Friend WithEvents lblFolFin As System.Windows.Forms.Label
    Friend WithEvents lblAnoApr As System.Windows.Forms.Label
    Friend WithEvents lblNumApr As System.Windows.Forms.Label
    Friend WithEvents lblCer As System.Windows.Forms.Label
    Friend WithEvents CompFisDig As System.Windows.Forms.ToolBarButton
    Friend WithEvents ComFisDig As System.Windows.Forms.ToolBarButton
    Friend WithEvents Cfdx As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuValRfc As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ProgressBar.Value must stay between Minimum and Maximum. A value outside that range throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblAut As System.Windows.Forms.Label
    Friend WithEvents chkXml As System.Windows.Forms.CheckBox
    Friend WithEvents chkPdf As System.Windows.Forms.CheckBox
    Friend WithEvents chkRfc As System.Windows.Forms.CheckBox
    Friend WithEvents lblRfc As System.Windows.Forms.Label
    Friend WithEvents lblVta As System.Windows.Forms.Label
    Friend WithEvents lblFolVta As System.Windows.Forms.Label
    ''' <summary>
    ''' If a control has both a ContextMenu and a ContextMenuStrip assigned, the ContextMenu is the
    ''' one shown.
    ''' </summary>
    Friend WithEvents cmsConFolVta As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConFolVta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtDesCxc As System.Windows.Forms.TextBox
    Friend WithEvents txtUpc As System.Windows.Forms.TextBox
    Friend WithEvents chkUpc As System.Windows.Forms.CheckBox
    Friend WithEvents cmsIns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnsConIns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnsAltIns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsConAgr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnsCom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblSalDisp As System.Windows.Forms.Label
End Class
