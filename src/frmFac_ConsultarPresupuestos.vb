' Declares the fields of a Windows Forms form: its controls, two DataGrid grids whose columns are
' typed as LorvaTo.DataGridTextBoxColumnNoActiveCell, several context menus, and many private
' strings, SqlDataReader holders, flags, counters and decimal amounts kept at class level. Every
' field here lives as long as the form instance. Any method of this partial class that touches
' these fields therefore shares their values with the others, and a value left by one event
' handler is still there for the next call unless that handler resets it.
Partial Public Class frmFac_ConsultarPresupuestos
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared WithEvents so that methods with a Handles clause on these members are connected
    ''' whenever the field is assigned; assigning a different object to the field moves those
    ''' handlers to the new object.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    ''' <summary>
    ''' ContextMenu and MenuItem are the older menu classes, not ContextMenuStrip; a menu appears
    ''' only after it is assigned to a control's ContextMenu property, and its items are reached
    ''' through its MenuItems collection.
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
    ''' <summary>
    ''' A DataGridTableStyle takes effect only when its MappingName matches the name of the table or
    ''' list bound to the grid, so a mismatch silently falls back to default columns.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Columns declared here render through whichever table style contains them, not through their
    ''' field name.
    ''' </summary>
    Friend WithEvents Insumo As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents TablaIva As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' txtFac, txtPrv, txtTabIva, txtTca, cmbTip, dtpFec and txtIva are Labels despite their
    ''' prefixes, so the user cannot type into them and they only show values set in code.
    ''' </summary>
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Second grid, paired with DataGridTableStyle2 and the column fields declared after it, under
    ''' the same MappingName rule as the first grid.
    ''' </summary>
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two pickers are independent controls; nothing in their types keeps the start date on or
    ''' before the end date.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As LorvaTo.DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' cmbTipo is the ComboBox; cmbTip above is a Label, so the two names must not be swapped when
    ''' editing code.
    ''' </summary>
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtFactura As System.Windows.Forms.TextBox
    Friend WithEvents chkR As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Fec As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fac As LorvaTo.DataGridTextBoxColumnNoActiveCell

    Private strSum As String

    'Variables para el catalogo de fechas
    Private strFec As String

    'Variables para la insercion en la tabla de documentos
    ''' <summary>
    ''' Reader fields outlive the method that opens them. A reader left open keeps its connection
    ''' busy until Close or Dispose is called on it.
    ''' </summary>
    Private darIns As SqlClient.SqlDataReader
    Private strIns As String

    'Variables para el catalogo de claves de detalle
    Private strCdx As String
    ''' <summary>
    ''' Without MultipleActiveResultSets, a SqlConnection allows only one open SqlDataReader at a
    ''' time, so two of these reader fields cannot both be open on the same connection.
    ''' </summary>
    Private darCdx As SqlClient.SqlDataReader

    'Variables para el catalogo de ordenes de compra
    Private strCoc As String
    Private darCoc As SqlClient.SqlDataReader

    ''' <summary>
    ''' A DataView shows the rows of its source DataTable through its RowFilter and Sort, so rows
    ''' added to that table later appear in the view without rebuilding it.
    ''' </summary>
    Private davCocO As DataView

    'Script para la insercion de partidas de una orden de compra
    Private strCdxIns As String
    Private darCdxIns As SqlClient.SqlDataReader

    'Variables para el catalogo de almacenes
    Private darAlm As SqlClient.SqlDataReader
    Private strAlm As String

    Private strDoc As String
    Private darDoc As SqlClient.SqlDataReader


    Private darCompras As SqlClient.SqlDataReader
    Private strCompras As String

    Private darCiudades As SqlClient.SqlDataReader
    Private strCiudades As String

    Private strDatos As String

    Private darIva As SqlClient.SqlDataReader
    Private strIva As String

    Private darPorIva As SqlClient.SqlDataReader
    Private strPorIva As String

    Private darProveedores As SqlClient.SqlDataReader
    Private strProveedores As String

    Private darSel As SqlClient.SqlDataReader
    Private strSel As String

    Private darGpo As SqlClient.SqlDataReader
    Private strGpo As String


    ''' <summary>
    ''' Boolean fields start as False and Integer fields as 0, and they keep their last value
    ''' between calls.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private intMensaje As Integer
    Private intSta As Integer
    ''' <summary>
    ''' Typed Object, so it accepts a value of any type with no conversion at assignment.
    ''' </summary>
    Private Respuesta As Object
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strSta As String

    ''' <summary>
    ''' Decimal keeps base-10 amounts exact: 0.1D + 0.2D gives exactly 0.3, whereas the same sum in
    ''' Double gives 0.30000000000000004.
    ''' </summary>
    Private decIva, decPiv, decTca As Decimal
    Private decCan, decUni, decExt As Decimal
    Private decTotSub, decTotIva, decTotTot As Decimal
    Private decCto As Decimal
    Private decSur As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decSub As Decimal
    Private DecTipCam As Decimal
    Private decTotal As Decimal

    ''' <summary>
    ''' DataRow fields start as Nothing; using a member on one before it is assigned throws
    ''' NullReferenceException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string; in Visual Basic, Nothing &amp; "x"
    ''' yields "x", and Nothing = "" compares as True.
    ''' </summary>
    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFilSta As String
    Private strFiltro As String
    Private strMsg As String
    Private strFilSfa As String

    Private strFechaIni As String
    Private strFechaFin As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strSfa As String
    Private strEdo As String
    Private strDocFac As String
    ''' <summary>
    ''' Date fields default to Date.MinValue, midnight of 1 January year 1, until assigned.
    ''' </summary>
    Private datFecha1 As Date
    Private datFecha2 As Date

    Private intAut As Integer

End Class
