' Sets up a Windows Forms form and the state it shares across its methods: a constructor that
' builds the designer controls, a Dispose override, and a large set of form-level fields. Field
' initializers run before the constructor body, so every object created with New below already
' exists when InitializeComponent runs. Database access is spread over many separate SqlConnection
' objects, and many of them share a suffix with a matching SqlCommand, SqlDataAdapter and DataSet,
' sometimes with a DataView and DataTable as well. Other fields hold array limits, folder
' fragments, a stored-procedure prefix, and two XmlDocument objects with a UTF-8 encoder.
Option Explicit On
Option Strict On

Imports System.Math
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Text

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent has to run before anything touches the form's controls, since it is what
    ''' creates them; any setup added here belongs after that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, not during finalization, so the
        ' components container is released only on that path.
        If disposing Then
            ' Guards the case where the designer created no components, which would leave the
            ' container Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, whatever the value of disposing, so the base Form always releases
        ' its own window resources.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Each connection below starts with no connection string and closed, so it must be configured
    ''' and opened before any command bound to it can run.
    ''' </summary>
    Public claExhibeLogo As New claseExhibeLogo
    Private opfExplorador As New OpenFileDialog
    Private proProc As New Process
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeFp As New SqlConnection
    Private cnnBDOpeCli As New SqlConnection
    Private cnnBDOpeRfc As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDOpeFeFol As New SqlConnection
    Private cnnBDOpeIns As New SqlConnection
    Private cnnBDPolSerie As New SqlConnection
    Private cnnBDOpePre As New SqlConnection
    Private cnnBDOpeCoc As New SqlConnection
    Private cnnBDPol As New SqlConnection
    Private cnnBDPolHse As New SqlConnection
    Private cnnBDOpe2 As New SqlConnection
    Private cnnBDOpeTri As New SqlConnection
    Private cnnBDOpePed As New SqlConnection
    Private cnnBDOpeMov As New SqlConnection
    Private cnnBDOpeReg As New SqlConnection
    Private cnnBDOpeIni As New SqlConnection
    Private cnnBDOpeAge As New SqlConnection
    Private cnnBDOpeFol As New SqlConnection
    Private cnnBDOpeCom As New SqlConnection
    Private cnnBDOpeDoc As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdx3 As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private cnnBDCxc As New SqlConnection
    Private cnnBDOpeUpc As New SqlConnection
    Private cnnBDOpeImg As New SqlConnection
    Private cnnBDOpeDoc2 As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    Private frmEnviando As New frmFac_ManEnviando
    Private frmFormasPago As New frmFac_ConPag

    Private proLoc As New System.Diagnostics.Process
    Private dapCnt As New SqlDataAdapter
    Private dasCnt As New DataSet
    Private cmdCnt As New SqlCommand
    Private davCnt As New DataView
    Private dapUpc As New SqlDataAdapter
    Private cmdUpc As New SqlCommand
    Private dasUpc As New DataSet
    Private dapCli As New SqlDataAdapter
    Private dasCli As New DataSet
    Private cmdCli As New SqlCommand
    Private davCli As New DataView
    Private datCli As New DataTable
    Private cmdSum As New SqlCommand
    Private davCoc As New DataView
    Private dapCoc As New SqlDataAdapter
    Private dasCoc As New DataSet
    Private datCoc As New DataTable
    Private cmdCoc As New SqlCommand
    Private dapSerie As New SqlDataAdapter
    Private cmdSerie As New SqlCommand
    Private dasSerie As New DataSet
    Private dapZon As New SqlDataAdapter
    Private cmdZon As New SqlCommand
    Private dasZon As New DataSet
    Private dapHoj As New SqlDataAdapter
    Private dapRfc5 As New SqlDataAdapter
    Private cmdRfc5 As New SqlCommand
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private dasIns As New DataSet
    Private dapReg As New SqlDataAdapter
    Private cmdReg As New SqlCommand
    Private dasReg As New DataSet
    Private dapOpe As New SqlDataAdapter
    Private cmdOpe As New SqlCommand
    Private dasOpe As New DataSet
    Private dapPed As New SqlDataAdapter
    Private cmdPed As New SqlCommand
    Private dasPed As New DataSet
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private cmdCdx As New SqlCommand
    Private davCdxFp As New DataView
    Private dapCdxFp As New SqlDataAdapter
    Private dasCdxFp As New DataSet
    Private datCdxFp As New DataTable
    Private cmdCdxFp As New SqlCommand
    Private davPre As New DataView
    Private dapPre As New SqlDataAdapter
    Private dasPre As New DataSet
    Private datPre As New DataTable
    Private cmdPre As New SqlCommand
    Private davTri As New DataView
    Private dapTri As New SqlDataAdapter
    Private dasTri As New DataSet
    Private datTri As New DataTable
    Private cmdTri As New SqlCommand
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private cmdCdx2 As New SqlCommand
    Private davCdx3 As New DataView
    Private dapCdx3 As New SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private datCdx3 As New DataTable
    Private cmdCdx3 As New SqlCommand
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private cmdCdxIns As New SqlCommand
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private dasAlm As New DataSet
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapHse As New SqlDataAdapter
    Private cmdHse As New SqlCommand
    Private dasHse As New DataSet
    Private davHse As New DataView
    Private datHse As New DataTable
    Private dapOc As New SqlDataAdapter
    Private dapFolFe As New SqlDataAdapter
    Private cmdFolFe As New SqlCommand
    Private dasFolFe As New DataSet
    Private dapDoc As New SqlDataAdapter
    Private cmdDoc As New SqlCommand
    Private dasDoc As New DataSet
    Private dapDoc2 As New SqlDataAdapter
    Private cmdDoc2 As New SqlCommand
    Private dasDoc2 As New DataSet
    Private davDoc2 As New DataView
    Private dapFol As New SqlDataAdapter
    Private cmdFol As New SqlCommand
    Private dasFol As New DataSet
    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private dasCompras As New DataSet
    Private dapCiudades As New SqlDataAdapter
    Private cmdCiudades As New SqlCommand
    Private cmdDatos As New SqlCommand
    Private cmdIva As New SqlCommand
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
    Private cmdMov As New SqlCommand
    Private dasMov As New DataSet
    Private dapMov As New SqlDataAdapter
    Private davMov As New DataView
    Private datMov As New DataTable
    Private cmdIni As New SqlCommand
    Private dasIni As New DataSet
    Private dapIni As New SqlDataAdapter
    Private davIni As New DataView
    Private datIni As New DataTable
    Private cmdAge As New SqlCommand
    Private dasAge As New DataSet
    Private dapAge As New SqlDataAdapter
    Private cmdPorIva As New SqlCommand
    Private dasPorIva As New DataSet
    Private dapPorIva As New SqlDataAdapter
    Private dapProveedores As New SqlDataAdapter
    Private cmdProveedores As New SqlCommand
    Private dasProveedores As New DataSet
    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private dasGpo As New DataSet
    ''' <summary>
    ''' A VB array bound is the last index, so MsgErr(10) holds 11 strings, indexes 0 through 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' Has 11 slots, 0 through 10, matching intMax = 10 as the highest index.
    ''' </summary>
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    ''' <summary>
    ''' Holds the same limit as intMax, zero-padded to three characters: 10 becomes "010".
    ''' </summary>
    Private strMax As String = "010"
    Private strClaveCnt As String = "0001"
    Private strClavePrm As String = "0001"
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCnt2 As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntNomCta As New SqlConnection
    Private cnnBDCntfolio As New SqlConnection
    Private cmdNomCta As New SqlConnection
    Private dapCuenta As New sqlDataAdapter
    Private cmdCuenta As New sqlCommand
    Private dapPol As New sqlDataAdapter
    Private cmdPol As New sqlCommand
    Private dapTipPol As New sqlDataAdapter
    Private cmdTipPol As New sqlCommand
    Private dasTipPol As New DataSet
    Private dapNivInf As New sqlDataAdapter
    Private cmdNivInf As New sqlCommand
    ''' <summary>
    ''' Ends in a space, so arguments concatenated after it stay separate from the procedure name in
    ''' the EXEC statement.
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.FolioCnt "
    Private cmdFolio As New sqlCommand
    ''' <summary>
    ''' Option Strict On forbids an implicit Integer-to-String conversion, hence the explicit CStr;
    ''' the string "3" and intTipMov carry the same value in both types.
    ''' </summary>
    Private strTipoMov As String = CStr(3)
    Private intTipMov As Integer = 3

    ''' <summary>
    ''' Has 101 slots, indexes 0 through 100; intMaxPos below equals that highest index.
    ''' </summary>
    Private decSel(100) As Decimal
    Private intMaxPos As Integer = 100
    ''' <summary>
    ''' Equals the upper bound of ctrlSel and ctrlMenu, both declared with index 10 as their last
    ''' slot.
    ''' </summary>
    Private intMaxOpc As Integer = 10
    Private ctrlMenu(10) As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each of these arrays has one slot more than its bound: E and B hold 65 entries, and Ped, Fec
    ''' and Adu hold 101.
    ''' </summary>
    Private E(64) As Integer
    Private B(64) As String, Ped(100) As String, Fec(100) As String, Adu(100) As String
    Private intM As Integer = 5
    Private claRegSeg As New claseRegistraSeguridad
    Private bLoad As Boolean = True
    ''' <summary>
    ''' These folder fragments begin with a backslash, so appending one to a base path that has no
    ''' trailing separator still yields a well-formed path.
    ''' </summary>
    Private strDirSie As String = "\Grupo Ejemplo"
    Private strDirFac As String = "\Facturación\Reps"
    Private strDirCfdi As String = "\Facturación\Cfdi"
    Private strDirUti As String = "\Utilerias Ejemplo\Utilerias de Base de datos SQL"
    ''' <summary>
    ''' Declared with bound 13, so it holds 14 integers, indexes 0 through 13, all starting at zero.
    ''' </summary>
    Private intVal(13) As Integer


    Private strClaveGrl As String = "0001"
    Private strDelim As String = ","


    ''' <summary>
    ''' Both documents are created empty with the form, so they have no root element until content
    ''' is loaded into them.
    ''' </summary>
    Private doc As New XmlDocument
    Private tim As New XmlDocument
    ''' <summary>
    ''' Passing False makes this encoder emit no byte order mark, so text written with it begins
    ''' directly with the content bytes.
    ''' </summary>
    Private UTF8withoutBOM As New UTF8Encoding(False)
    ''' <summary>
    ''' Starts True and keeps that value until some code sets it to False.
    ''' </summary>
    Private validSchema As Boolean = True


End Class
