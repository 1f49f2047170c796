' Holds the state for a Windows Forms form. It declares its designer controls, eleven SQL Server
' connections, and matching groups of adapter, command, dataset, view, table and reader fields. It
' also keeps counters, decimal accumulators and filter strings that its methods share. Every field
' lives at form level, so its value carries over from one call to the next until code sets it
' again. The constructor only runs InitializeComponent, and Dispose releases the component
' container before handing off to the base form.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.IO
Imports SieAdm.ModCom
Imports System.Drawing.Text

Partial Public Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive these controls' events. If a new
    ''' instance is assigned to one of these fields, those handlers move to the new instance.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Clave As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As LorvaTo.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Declared WithEvents like the standard controls above, so Handles clauses can attach to this
    ''' grid's events.
    ''' </summary>
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle

    ''' <summary>
    ''' Created with the form, before the constructor body runs, so it exists before
    ''' InitializeComponent is called.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Each connection starts with no connection string and must get one before Open. Without
    ''' multiple active result sets, a connection can have only one open SqlDataReader at a time.
    ''' Keeping one connection per query area lets several readers stay open side by side.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDCdxSie As New SqlConnection
    Dim cnnBDOpeIni As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    Dim cnnBDOpeMov2 As New SqlConnection
    Dim cnnBDOpeGpo As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection

    ''' <summary>
    ''' Each group pairs an adapter, dataset, command, SQL text, view and table under a shared
    ''' suffix. Because the dataset is a field, a later Fill into the same table adds or merges rows
    ''' with those already there unless the table is cleared first.
    ''' </summary>
    Dim dapIni As New SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlCommand
    Dim strIni As String
    Dim davIni As New DataView
    Dim datIni As New DataTable
    ''' <summary>
    ''' Readers are not created with New; they stay Nothing until ExecuteReader returns one.
    ''' </summary>
    Dim darIni As SqlDataReader

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim dapTip As New SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlCommand
    Dim strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable

    Dim dapIns As New SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable

    Dim dapPrv As New SqlDataAdapter
    Dim dasPrv As New DataSet
    Dim cmdPrv As New SqlCommand
    Dim strPrv As String
    Dim davPrv As New DataView
    Dim datPrv As New DataTable

    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlCommand
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    Dim darCdx As SqlDataReader

    Dim dapCdxSie As New SqlDataAdapter
    Dim dasCdxSie As New DataSet
    Dim cmdCdxSie As New SqlCommand
    Dim strCdxSie As String
    Dim davCdxSie As New DataView
    Dim datCdxSie As New DataTable
    Dim darCdxSie As SqlDataReader

    Dim dapMov As New SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlDataReader
    Dim dapMov2 As New SqlDataAdapter
    Dim dasMov2 As New DataSet
    Dim cmdMov2 As New SqlCommand
    Dim strMov2 As String
    Dim davMov2 As New DataView
    Dim datMov2 As New DataTable
    Dim darMov2 As SqlDataReader

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String

    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim cmdCdxIns As New SqlCommand
    Dim strCdxIns As String
    Dim davCdxIns As New DataView
    Dim datCdxIns As New DataTable

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' In VB.NET, "As DataRow" applies to all four names, so each of the four is a DataRow that
    ''' starts as Nothing.
    ''' </summary>
    Dim dr1, dr2, dr3, dr4 As DataRow

    ''' <summary>
    ''' Flags start False and keep their last value between calls, so any check that depends on them
    ''' needs them set first.
    ''' </summary>
    Dim bolExisteIns As Boolean
    Dim BolExisteBas As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteAlm As Boolean

    ''' <summary>
    ''' Counters start at 0 and are shared by every method, so code that loops with them must reset
    ''' them before reuse.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim intReg As Integer
    Dim intMes As Integer
    Dim intKmes As Integer
    Dim intMax As Integer
    Dim intTipCom As Integer
    Dim intS As Integer
    Dim intMaxMes As Integer
    Dim intFacs As Integer

    ''' <summary>
    ''' Decimal arithmetic is base-10, so adding 0.10 ten times gives exactly 1.00, with no binary
    ''' rounding drift in running totals.
    ''' </summary>
    Dim decSub As Decimal
    Dim decIva As Decimal
    Dim decTot As Decimal

    'Variables para guardar el calculo del IVA
    Dim decIvaIns As Decimal

    Dim decMes As Decimal
    Dim decAnu As Decimal
    Dim decCanInvFisicoInicial As Decimal
    Dim decCanEntIni As Decimal
    Dim decCanSalIni As Decimal
    Dim decEnt As Decimal
    Dim decSal As Decimal
    Dim decVta As Decimal
    Dim decExi As Decimal
    Dim decIni As Decimal
    Dim decPrm As Decimal
    Dim decDif As Decimal
    Dim decTem As Decimal
    Dim decTotIva As Decimal
    Dim decFac As Decimal

    Dim strClave As String
    Dim strGpoDes As String
    Dim strSelDes As String
    Dim strNomImg As String
    Dim strTip1 As String
    Dim strTip2 As String
    Dim strFilIns As String
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strFilTip As String
    Dim strFilGpo As String
    Dim strFilCam As String
    Dim strFilMes As String
    Dim strFilSel As String
    Dim strFil As String
    Dim strFilFecha As String
    Dim strFilRad As String
    Dim strFilImp As String
    Dim strMsg As String
    Dim strFiltroA As String
    Dim strFilAlo As String
    Dim strFilAld As String
    Dim strGpoX As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strNomGpoCli As String
    ''' <summary>
    ''' Date fields start at Date.MinValue until a value is assigned.
    ''' </summary>
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strNomAlm As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strFilSta As String
    Dim strMes As String
    ''' <summary>
    ''' The table style, file stream and binary reader are declared without New and stay Nothing
    ''' until assigned.
    ''' </summary>
    Dim Dg As DataGridTableStyle

    Dim fs As FileStream
    Dim br As BinaryReader

    ''' <summary>
    ''' Starts True because field initializers run before the constructor body.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' Calls InitializeComponent, which builds the form's designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when called through Dispose(). Managed components are released
        ' only in that case and only if the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always called so it releases its own resources, whatever the value of
        ' disposing.
        MyBase.Dispose(disposing)
    End Sub

End Class
