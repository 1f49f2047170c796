' Builds the form and disposes its designer components, and declares the per-instance database and
' UI state that the class's other partial parts share. Each lookup gets its own SqlConnection, and
' most get matching command, adapter, dataset, view or table fields. All are created once when the
' form is instantiated and then reused. The constructor must run InitializeComponent before any
' other code of the form uses its controls.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports LorvaTo.My.Resources
Imports System.Security.Permissions

Partial Public Class frmFac_ConsultarPresupuestos
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Calls the base Form constructor first, then InitializeComponent, so that the designer
    ''' controls exist before any handler of the form can run.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the designer's components container only on explicit disposal (disposing True) and
    ''' only when it exists, then always defers to the base Form for its own cleanup.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region


    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is a separate instance with an empty connection string, so it must be given
    ''' one before it is opened or Open will throw.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCoc As New SqlConnection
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
    Dim claImpTxt As New claseImporteAtexto
    Dim cmdSum As New SqlClient.SqlCommand
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim davCoc As New DataView
    Dim dapCoc As New SqlClient.SqlDataAdapter
    Dim dasCoc As New DataSet
    Dim datCoc As New DataTable
    Dim cmdCoc As New SqlClient.SqlCommand
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet
    Dim davDoc As New DataView
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim dasCompras As New DataSet
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim dasGpo As New DataSet
    ''' <summary>
    ''' In VB the bound is inclusive: MsgErr(10) has 11 slots, indices 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' ctrlSel has 11 slots, 0 to intMax (10), and each is Nothing until assigned. strMax is the
    ''' same value written as three zero-padded digits.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' ctrlMenu has three slots, indices 0 to intMaxOpc (2).
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad
    ''' <summary>
    ''' bLoad starts True on each new instance of the form.
    ''' </summary>
    Dim bLoad As Boolean = True



End Class
