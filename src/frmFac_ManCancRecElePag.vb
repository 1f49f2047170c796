' Declares the controls of a Windows Forms form and the form-level state that the rest of this
' partial class shares. The designer region holds labels, group boxes, a checkbox, radio buttons,
' context menus, two custom grids with their table styles and columns, date pickers, a text box
' and a combo box. Below it are fields grouped loosely by kind: SqlDataReader slots, most beside a
' String, then Boolean flags, Decimal amounts, strings, dates and file stream handles. Every field
' belongs to the form instance, so each open form keeps its own copy, and a value written by one
' handler is seen by later handlers until it is reassigned.
Imports System.IO
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Calling SetError with a message on a control shows a blinking icon beside that control, and
    ''' clearing the message through SetError removes the icon.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Friend WithEvents lets any file of this partial class attach handlers with Handles clauses.
    ''' Assigning a new instance to one of these fields moves those handlers from the old control to
    ''' the new one automatically.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' With AutoCheck left on, radio buttons that share a parent container exclude each other.
    ''' Checking radD clears radP, and the other way round, only if both sit in the same container.
    ''' </summary>
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    ''' <summary>
    ''' These use the older ContextMenu and MenuItem types, whose items report a choice through
    ''' their Click event.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As clase_DataGrid
    ''' <summary>
    ''' A DataGridTableStyle takes effect only when its MappingName matches the name of the table
    ''' the grid is showing. Each column style binds to a column of that table through its own
    ''' MappingName, and a mismatch leaves the grid on its default layout.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents TablaIva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These fields carry text-box, combo and date-picker prefixes but are declared as Label, so
    ''' they only display text and take no keyboard input from the user.
    ''' </summary>
    Friend WithEvents txtAlm As System.Windows.Forms.Label
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents txtPed As System.Windows.Forms.Label
    Friend WithEvents txtAdu As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents dtpFei As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDoc As clase_DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' DateTimePicker.Value is a full DateTime that carries a time of day along with the date. A
    ''' range from dtpFechaIni to dtpFechaFin therefore compares by that full value unless its Date
    ''' part is taken.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Unlike the Label named cmbTip, this is a real ComboBox. Its SelectedIndex is -1 while
    ''' nothing is chosen, and SelectedItem is then Nothing.
    ''' </summary>
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
#End Region

    'Conexion a la base de datos Operacion

    Private strFec As String

    ''' <summary>
    ''' Each reader here stands beside a String, most with the same suffix. A SqlDataReader is
    ''' forward-only and keeps its connection busy until it is closed. While one of these fields
    ''' holds an open reader, a second command on the same connection fails unless multiple active
    ''' result sets are enabled.
    ''' </summary>
    Private darOpe As SqlDataReader
    Private strOpe As String

    Private darIns As SqlDataReader
    Private strIns As String

    Private darPag As SqlDataReader
    Private strPag As String
    Private strSum As String

    Private strCdx As String
    Private darCdx As SqlDataReader

    Private strCxc As String
    Private darCxc As SqlDataReader

    Private strCdxIns As String
    Private darCdxIns As SqlDataReader

    Private darAlm As SqlDataReader
    Private strAlm As String

    Private strDoc As String
    Private darDoc As SqlDataReader

    Private darCompras As SqlDataReader
    Private strCompras As String

    Private darCiudades As SqlDataReader
    Private strCiudades As String

    Private darFactura As SqlDataReader
    Private strFacturaX As String

    Private strDatos As String

    Private darIva As SqlDataReader
    Private strIva As String

    Private darPorIva As SqlDataReader
    Private strPorIva As String

    Private darProveedores As SqlDataReader
    Private strProveedores As String

    Private darZon As SqlDataReader
    Private strZon As String

    Private darSel As SqlDataReader
    Private strSel As String

    Private darGpo As SqlDataReader
    Private strGpo As String

    Private darCnt As SqlDataReader

    ''' <summary>
    ''' Booleans start False. Because they live on the form rather than in a method, a flag raised
    ''' during one operation stays raised for the next one unless it is cleared first.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolPagos As Boolean
    Private bolExisteRegistro As Boolean
    Private bolFacAnoAnt As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private bolInter As Boolean
    Private bolSsl As Boolean

    ''' <summary>
    ''' Decimal holds base-10 values exactly, so 0.1 + 0.2 gives exactly 0.3 here, where Double
    ''' would not. These fields start at 0 and, being fields, keep any running sum between calls, so
    ''' a repeated accumulation needs them set back to 0 first.
    ''' </summary>
    Private decPorcIva As Decimal
    Private decTotRetIsr As Decimal
    Private decTotRetIva As Decimal

    Private intMensaje As Integer
    ''' <summary>
    ''' Declared As Object, Respuesta can hold a value of any type. With Option Strict On it must be
    ''' cast before it can be used as a specific type.
    ''' </summary>
    Private Respuesta As Object
    ''' <summary>
    ''' Loop counters kept as fields are shared by every method of the form. If one method calls
    ''' another that also loops on intI or intJ, it finds the counter changed when control returns.
    ''' </summary>
    Private intI As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intMes As Integer

    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strPol As String

    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal

    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal

    Private strTabIva As String
    Private strTiv As String

    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decSub As Decimal
    ''' <summary>
    ''' A class-level Dim declares a Private field, so these and the other Dim fields below have the
    ''' same access as their Private neighbours.
    ''' </summary>
    Dim DecTipCam As Decimal
    Dim decTotal As Decimal

    ''' <summary>
    ''' A DataRow belongs to the DataTable that created it, and adding it to a different table
    ''' throws. Moving it needs ImportRow or a copy of its values.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow

    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFiltro As String

    Private strFecha1 As String
    Private strFecha2 As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strFactura As String
    Private strEdo As String
    Private strFechaG As String
    Private strFechaG2 As String
    Private strFechaG3 As String
    Private strFechaG4 As String

    Private strPedImp As String
    Private strFecImp As String
    Private strAduImp As String
    Private strCadOri As String

    Private strSelDig As String
    Private strFecDoc As String
    Private strNumCer As String
    Private strNumApr As String
    Private strAnoApr As String
    Private staCnx As String
    Private strHoj As String
    Private strOrd As String

    Private strAge As String
    Private strCC As String
    Private strSerie As String
    Private strEmaGrl As String
    Private strEmaZon As String
    Private strCveZon As String
    Private strCveCiu As String
    Private strCiuA As String
    Private strEdoA As String
    Private strPaiA As String

    Private decImp As Decimal
    ''' <summary>
    ''' A Date field starts as Date.MinValue until it is assigned. That value lies before the
    ''' earliest one SQL Server's datetime type accepts, so sending an unassigned date to such a
    ''' column raises an out-of-range error.
    ''' </summary>
    Private datFecha1 As Date
    Private datFecha2 As Date

    Private strPath1 As String
    Private strPath2 As String

    Private intSsl As Integer

    Private intFac As Integer
    Private strEmail As String
    Private strEmail1 As String
    Private strEmail2 As String
    Private strEmailX As String

    Private strPdf1 As String
    Private strPdf2 As String
    Private strMarcaAgua As String
    Private strPF As String
    Private strPdf As String

    Private strPrm As String
    Private strPsw As String
    Private strRegFis As String
    Private strForPag As String
    Private strMetPag As String
    Private strCtaPag As String
    Private strNumSuc As String
    Private strStaRem As String
    Private strStaPagRem As String
    Private strFacPagRem As String
    Private datFecPagRem As Date
    Private decSubTot As Decimal
    Private strTipCmb As String
    Private strDes As String
    Private strPdfBak As String

    Private intTipCmb As Integer
    Private intC As Integer

    Private intAut As Integer
    Private intJ As Integer

    ''' <summary>
    ''' A Stream held in a field keeps its file or buffer open beyond the method that opened it. It
    ''' is released only by Close or Dispose, and until then the file can stay locked against other
    ''' writers.
    ''' </summary>
    Private stmRuta As Stream


    Private strMsgTim As String ''Mensaje que devuelve si se timbró ó no el documento 

    Dim CertificadoPac As String
    Dim ClaveCertPac As String
    Dim certificadoSello As String
    Dim claveCertSello As String

    Private bolTimbrar As Boolean
    Private cfdiBase As String
    Private archxml As String
    Private xsltCadenaoriginal As String
    Private esquemaCFDv3 As String
    Private strDocXml As String
    Private strPathPdf As String
    Private strCli As String
    Private strPdfNom As String
    Private strPathPdfNom As String
    ''' <summary>
    ''' By default, closing or disposing a BinaryReader also closes the stream it reads from, so
    ''' disposing br first leaves fs closed as well. Both are fields and outlive any single call.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader

    Private strFecTktG As String
    Private strMulTkt As String
    Private strcnnBDOpeAnt As String
    Private strcnnBDOpeAnt2 As String
    Private strTipRel As String
    Private strFac As String
    Private strBDOpeAnt As String
    Private strBDOpeAnt2 As String
    Private strUuid As String
    ''' <summary>
    ''' Integer fields start at 0, so intFacRel, intFacBD and intAno read as 0 until they are set. A
    ''' 0 here cannot be told apart from a value that was really assigned as 0.
    ''' </summary>
    Private intFacRel As Integer
    Private intFacBD As Integer
    Private intAno As Integer
    Private bolExisteFac As Boolean
    Private bolCnxBDOpeAnt As Boolean
    Private bolCnxBDOpeAnt2 As Boolean


End Class
