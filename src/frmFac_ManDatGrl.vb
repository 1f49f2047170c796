' Holds the state of the frmFac_ManDatGrl form: the controls it declares WithEvents, seven
' SqlConnection objects, groups of adapter, command, reader, data set and query-string fields
' under each region, and plain values kept between calls. Fields initialised with New exist before
' the constructor body runs, because VB runs instance field initialisers first. Dispose frees the
' components container only on an explicit dispose, then always passes control to the base Form.
#Region " Option "

Option Explicit On
Option Strict On

#End Region

#Region " Imports "

Imports System.IO

#End Region

Partial Public Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets Handles clauses bind to them, and assigning a new object to
    ''' a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRfc As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtCol As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtDom As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtSer As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPsw As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblSel As System.Windows.Forms.Label
    Friend WithEvents lblCer As System.Windows.Forms.Label
    Friend WithEvents lblCad As System.Windows.Forms.Label
    Friend WithEvents txtNumCer As ControlTextBoxString.clase_TextBoxString

#Region "Declaraciones"

    Private claExhibeLogo As New claseExhibeLogo

#Region " Conexiones y "

    ''' <summary>
    ''' Each connection is created with an empty connection string, so one must be set before Open
    ''' is called or Open throws.
    ''' </summary>
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeBcoSat As New SqlClient.SqlConnection
    Private cnnBDOpeCdx As New SqlClient.SqlConnection
    Private cnnBDOpeCiu As New SqlClient.SqlConnection
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private cnnBDCxcTip As New SqlClient.SqlConnection
    Private cnnBDCxc As New SqlClient.SqlConnection
#End Region

#Region "Cmb Tip de Cambio"
    Private dapPrm As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Reader fields have no New and stay Nothing until an ExecuteReader result is assigned.
    ''' Without MARS, a connection allows one open reader at a time, so a reader must be closed
    ''' before its connection runs another command.
    ''' </summary>
    Private darPrm As SqlClient.SqlDataReader
    Private cmdPrm As New SqlClient.SqlCommand
    Private strPrm As String

#End Region

#Region "Operaciones"
    Private dapCdx As New SqlClient.SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlClient.SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable
    Private dapTip As New SqlClient.SqlDataAdapter
    Private cmdTip As New SqlClient.SqlCommand
    Private darTip As SqlClient.SqlDataReader
    Private dasTip As New DataSet
    Private strTip As String

#End Region

#Region "Contabilidad"
    Private dapCnt As New SqlClient.SqlDataAdapter
    Private dasCnt As New DataSet
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand
    Private davCnt As New DataView
    Private strCnt As String

#End Region

#Region "Tabla Bancos"
    Private dapBan As New SqlClient.SqlDataAdapter
    Private cmdBan As New SqlClient.SqlCommand
    Private darBan As SqlClient.SqlDataReader
    Private dasBan As New DataSet
    Private strBan As String
#End Region

#Region "CFD"

    Private dapCiudades As New SqlClient.SqlDataAdapter
    Private dasCiudades As New DataSet
    Private cmdCiudades As New SqlClient.SqlCommand
    Private darCiudades As SqlClient.SqlDataReader
    Private strCiudades As String

    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SqlClient.SqlDataReader
    Private strDatos As String

    ''' <summary>
    ''' Dim at class level makes these fields Private. String fields without an initialiser start as
    ''' Nothing, not as an empty string.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim bolExisteTip As Boolean
    Dim strEmp As String
    Dim strDom As String
    Dim strCol As String
    Dim strCiu As String
    Dim strRfc As String
    Dim strImp As String
    Dim staCnx As String
    Dim strMsg As String
    Dim strVecSeg As String
    Dim strCveCiu As String
    Dim strNum As String
    Dim strCp As String
    Dim strEdo As String
    Dim strPai As String
    Dim strMun As String
    Dim strCadOri As String

    ''' <summary>
    ''' A VB array bound is the upper index, so MsgErr has 11 slots, 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim intI As Integer

    Dim stmRuta As Stream
    ''' <summary>
    ''' The dialog is built once with the form, so settings changed on it carry over to the next
    ''' time it is shown.
    ''' </summary>
    Dim opfExplorador As New OpenFileDialog

    Dim strCad As String
    Dim datFec As DateTime
    Dim intAno As Integer
    Dim intMes As Integer
    Dim intDia As Integer

    Dim bLoad As Boolean = True
    Dim datFecCad As DateTime
    Dim strFecCad As String
    Dim strTipCmb As String
    Dim strDes As String
    Dim strCveBcoSat As String
    Dim strCtaBcoSat As String
    Dim intTipCmb As Integer
    Dim intC As Integer

    Dim intRegFis As Integer
    Dim intForPag As Integer
    Dim intMetPag As Integer

    Dim strCtaPag As String

    ''' <summary>
    ''' dr1 stays Nothing until a row is assigned, so code reading it first must expect Nothing.
    ''' </summary>
    Private dr1 As DataRow
#End Region


    ''' <summary>
    ''' strClaveCnt starts with the same text as strClave but is a separate field, so changing one
    ''' leaves the other as it was.
    ''' </summary>
    Private strClaveCnt As String = "0001"
    Private bolExisteBan As Boolean

    Private staCnxCxc As String
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any code touches the control fields, which are Nothing
    ''' until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    protected overrides sub Dispose(byval disposing as Boolean)
        ' AndAlso stops before components.Dispose when components is Nothing. When disposing is
        ' False, as on the finalizer path, managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths so the Form still releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
