Partial Class frmFac_ConsultarFacturas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nomb As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fecha As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents Factura As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nume As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotal As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rad2 As System.Windows.Forms.RadioButton
    Friend WithEvents rad1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents fraOrd As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents fraRes As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FraGpoSel As System.Windows.Forms.GroupBox
    Friend WithEvents fraNombre As System.Windows.Forms.GroupBox
    Friend WithEvents fraOrd2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rad12 As System.Windows.Forms.RadioButton
    Friend WithEvents rad11 As System.Windows.Forms.RadioButton
    Friend WithEvents rad13 As System.Windows.Forms.RadioButton
    Friend WithEvents txtSel As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    Friend WithEvents fraUpc As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpc As System.Windows.Forms.CheckBox
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents FechaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents FacturaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumeroX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SubTotalX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TotalX As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTipo As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCli As System.Windows.Forms.MenuItem
    Friend WithEvents fraCli As System.Windows.Forms.GroupBox
    Friend WithEvents lblNumFac As System.Windows.Forms.Label
    Friend WithEvents fraIns As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents Gpc As System.Windows.Forms.Label
    Friend WithEvents txtGpoCli As System.Windows.Forms.TextBox
    Friend WithEvents cmnuConGpoCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConGpoCli As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuIns As System.Windows.Forms.MenuItem
    Friend WithEvents fraCosto As System.Windows.Forms.GroupBox
    Friend WithEvents chkCto As System.Windows.Forms.CheckBox
    Friend WithEvents fraTip As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fraNotCre As System.Windows.Forms.GroupBox
    Friend WithEvents chkFacNotCre As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotCre As System.Windows.Forms.CheckBox
    Friend WithEvents chkCms As System.Windows.Forms.CheckBox
    Friend WithEvents fraCms As System.Windows.Forms.GroupBox
    Friend WithEvents cmbForPag As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents chkResCto As System.Windows.Forms.CheckBox

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdxIns As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeIns As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCli As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeCdx As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeMov As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeGpo As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeSel As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpeFec As New System.Data.SqlClient.SqlConnection
    Private cnnBDOpePrv As New System.Data.SqlClient.SqlConnection
    Private dapVersion As New System.Data.SqlClient.SqlDataAdapter
    Private dasVersion As New System.Data.DataSet
    Private cmdVersion As New System.Data.SqlClient.SqlCommand
    Private darVersion As System.Data.SqlClient.SqlDataReader
    Private strVersion As String
    Private dapTip As New System.Data.SqlClient.SqlDataAdapter
    Private dasTip As New System.Data.DataSet
    Private cmdTip As New System.Data.SqlClient.SqlCommand
    Private strTip As String
    Private davTip As New System.Data.DataView
    Private datTip As New System.Data.DataTable
    Private dapCli As New System.Data.SqlClient.SqlDataAdapter
    Private cmdCli As New System.Data.SqlClient.SqlCommand
    Private darCli As System.Data.SqlClient.SqlDataReader
    Private dasCli As New System.Data.DataSet
    Private strCli As String
    Private dapIns As New System.Data.SqlClient.SqlDataAdapter
    Private dasIns As New System.Data.DataSet
    Private cmdIns As New System.Data.SqlClient.SqlCommand
    Private strIns As String
    Private davIns As New System.Data.DataView
    Private darIns As System.Data.SqlClient.SqlDataReader
    Private datIns As New System.Data.DataTable
    Private dapPrv As New System.Data.SqlClient.SqlDataAdapter
    Private dasPrv As New System.Data.DataSet
    Private cmdPrv As New System.Data.SqlClient.SqlCommand
    Private strPrv As String
    Private davPrv As New System.Data.DataView
    Private datPrv As New System.Data.DataTable
    Private dapFec As New System.Data.SqlClient.SqlDataAdapter
    Private dasFec As New System.Data.DataSet
    Private cmdFec As New System.Data.SqlClient.SqlCommand
    Private strFec As String
    Private davFec As New System.Data.DataView
    Private datFec As New System.Data.DataTable
    Private dapCdx As New System.Data.SqlClient.SqlDataAdapter
    Private dasCdx As New System.Data.DataSet
    Private cmdCdx As New System.Data.SqlClient.SqlCommand
    Private strCdx As String
    Private davCdx As New System.Data.DataView
    Private datCdx As New System.Data.DataTable
    Private darCdx As System.Data.SqlClient.SqlDataReader
    Private davCdxA As System.Data.DataView
    Private cmdSum As New System.Data.SqlClient.SqlCommand
    Private strSum As String
    Private dapMov As New System.Data.SqlClient.SqlDataAdapter
    Private dasMov As New System.Data.DataSet
    Private cmdMov As New System.Data.SqlClient.SqlCommand
    Private strMov As String
    Private davMov As New System.Data.DataView
    Private datMov As New System.Data.DataTable
    Private darMov As System.Data.SqlClient.SqlDataReader
    Private dapGpo As New System.Data.SqlClient.SqlDataAdapter
    Private cmdGpo As New System.Data.SqlClient.SqlCommand
    Private darGpo As System.Data.SqlClient.SqlDataReader
    Private dasGpo As New System.Data.DataSet
    Private strGpo As String
    Private dapSel As New System.Data.SqlClient.SqlDataAdapter
    Private cmdSel As New System.Data.SqlClient.SqlCommand
    Private darSel As System.Data.SqlClient.SqlDataReader
    Private dasSel As New System.Data.DataSet
    Private strSel As String
    Private dapCdxIns As New System.Data.SqlClient.SqlDataAdapter
    Private dasCdxIns As New System.Data.DataSet
    Private cmdCdxIns As New System.Data.SqlClient.SqlCommand
    Private strCdxIns As String
    Private davCdxIns As New System.Data.DataView
    Private datCdxIns As New System.Data.DataTable
    Private claRegSeg As New claseRegistraSeguridad
    Private dr1 As System.Data.DataRow
    Private dr2 As System.Data.DataRow
    Private bolExisteIns As Boolean
    Private BolExisteBas As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteSel As Boolean
    Private bolExisteCli As Boolean
    Private bLoad As Boolean = True
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intMes As Integer
    Private intKmes As Integer
    Private intMax As Integer
    Private decSub As Decimal
    Private decIva As Decimal
    Private decTot As Decimal
    Private decIvaIns As Decimal
    Private decMes As Decimal
    Private decAnu As Decimal
    Private strClave As String
    Private strGpoDes As String
    Private strSelDes As String
    Private strNomImg As String
    Private strTip1 As String
    Private strTip2 As String
    Private strTip3 As String
    Private strFiltro As String
    Private strFilNombre As String
    Private strFilTip As String
    Private strFilGpo As String
    Private strFilIns As String
    Private strFilNum As String
    Private strFilCam As String
    Private strFilMes As String
    Private strFilSel As String
    Private strFilZro As String
    Private strFilCli As String
    Private strClaveIns As String
    Private strGpoCliDes As String
    Private strNombre As String
    Private strFilFecha As String
    Private strFilRad As String
    Private strMsg As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private datFecha1 As DateTime
    Private datFecha2 As DateTime
    Private strFec1 As String
    Private strFec2 As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strNomCli As String
    Private strGpoCli As String
    Private strFilGpoCli As String
    Private strFilForPag As String
    Private decCto As Decimal
    Private decUti As Decimal
    Private decPor As Decimal
    Private Dg As System.Windows.Forms.DataGridTableStyle
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    Private strInsX As String
    Private strDesX As String
    Private strCliX As String
    Private strNomX As String
    Private strInsAntX As String
    Private strFac As String
    Private strForPag As String
    Private decCanX As Decimal
    Private decSubFac As Decimal
    Private decIvaFac As Decimal
    Private decSubNotCre As Decimal
    Private decIvaNotCre As Decimal
    Private decTotFacNotCre As Decimal
    Private bolSta As Boolean
    Private bolError As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
