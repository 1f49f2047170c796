' Holds the form's constructor, its disposal override and the instance state that the rest of the
' partial class shares. That state is a separate SqlConnection per data area, matching sets of
' adapters, commands, datasets and views, path fragments, control arrays and a load flag. Field
' initializers run right after MyBase.New and before InitializeComponent, so every one of these
' objects already exists when the designer setup runs.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports LorvaTo.SF_ConectorWS_TypeLib
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports zxing
Imports zxing.common
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Drawing.Rectangle
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging


Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        ' MyBase.New must come first; VB then runs this class's field initializers in declaration
        ' order before the InitializeComponent call below.
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Child components are released only on an explicit Dispose call; when disposing is False,
        ' only the base cleanup runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form dispose runs whether or not disposing is True, after any child components
        ' have been released.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region " Declaración de variables "
    Dim claExhibeLogo As claseExhibeLogo = New claseExhibeLogo
    Dim proProc As Process = New Process
    ''' <summary>
    ''' Each data area gets its own connection object, so one area can have a connection open or
    ''' closed without affecting the others; none is opened here.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeFac As New SqlConnection
    Dim cnnBDCxc As New SqlConnection
    Dim cnnBDOpeZon As New SqlConnection
    Dim cnnBDCxcPag As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection
    Dim cnnBDOpeCom As New SqlConnection
    Dim cnnBDOpeDoc As New SqlConnection
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeCdxIns As New SqlConnection
    Dim cnnBDOpePorIva As New SqlConnection
    Dim cnnBDOpeIva As New SqlConnection
    Dim cnnBDOpeAlm As New SqlConnection
    Dim cnnBDOpeCiu As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim cnnBDOpeImg As New SqlConnection
    Dim claImpTxt As New claseImporteAtexto

    ''' <summary>
    ''' Each area keeps its own adapter, dataset, command and view, so filling one area's dataset
    ''' does not replace tables held by another.
    ''' </summary>
    Dim dapFec As New SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlCommand
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim dapOpe As New SqlDataAdapter
    Dim dasOpe As New DataSet
    Dim cmdOpe As New SqlCommand
    Dim davOpe As New DataView
    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim dasIns As New DataSet
    Dim dapPag As New SqlDataAdapter
    Dim cmdPag As New SqlCommand
    Dim dasPag As New DataSet
    Dim cmdSum As New SqlCommand

    Dim davCdx As New DataView
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlCommand
    Dim davCxc As New DataView
    Dim dapCxc As New SqlDataAdapter
    Dim dasCxc As New DataSet
    Dim datCxc As New DataTable
    Dim cmdCxc As New SqlCommand

    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlCommand

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim dasAlm As New DataSet

    Dim davDoc As New DataView
    Dim dapDoc As New SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim cmdDoc As New SqlCommand

    Dim dapCompras As New SqlDataAdapter
    Dim cmdCompras As New SqlCommand
    Dim dasCompras As New DataSet

    Dim dapCiudades As New SqlDataAdapter
    Dim cmdCiudades As New SqlCommand

    Dim dapFactura As New SqlDataAdapter
    Dim cmdFactura As New SqlCommand
    Dim dasFactura As New DataSet
    Dim davFactura As New DataView

    Dim cmdDatos As New SqlCommand

    Dim cmdIva As New SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter
    Dim cmdPorIva As New SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlDataAdapter
    Dim dapProveedores As New SqlDataAdapter
    Dim cmdProveedores As New SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapZon As New SqlDataAdapter
    Dim cmdZon As New SqlCommand
    Dim dasZon As New DataSet
    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView

    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim dasGpo As New DataSet

    Dim dapCnt As New SqlDataAdapter
    Dim cmdCnt As New SqlCommand

    ''' <summary>
    ''' Upper bound 10 in VB gives 11 strings, at indices 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    Dim strClaveCnt As String = "0001"

    ''' <summary>
    ''' Like MsgErr, this array has 11 slots, 0 to 10; intMax holds that same upper bound, and
    ''' strMax writes it as three digits.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    ''' <summary>
    ''' Each folder fragment starts with a backslash and has no trailing one.
    ''' </summary>
    Dim strDirSie As String = "\Grupo Ejemplo"
    Dim strDirCfdi As String = "\Facturación\Cfdi"
    Dim strDirUti As String = "\Utilerias Ejemplo\Utilerias de Base de datos SQL"
    Dim intMaxOpc As Integer = 3
    ''' <summary>
    ''' The array is sized from intMaxOpc when the form is built, because that field is declared and
    ''' set just above. A bound of 3 gives four MenuItem slots, 0 to 3, and changing intMaxOpc later
    ''' does not resize the array.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem
    Dim opfExplorador As New OpenFileDialog
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' Starts True on every new instance of the form.
    ''' </summary>
    Dim bLoad As Boolean = True

#End Region


End Class
