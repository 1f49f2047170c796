' Declares the state a Windows Forms form keeps for its lifetime: a set of SQL Server connections,
' and command, adapter, DataSet, DataTable and DataView objects grouped by a shared name suffix.
' It also holds helper-class instances, child processes, directory fragments and fixed-size
' arrays. All of these are created by field initializers before the constructor builds the
' controls, so any other method of the class can use them at once.
Imports System.Data.SqlClient

Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    Private proProc As New System.Diagnostics.Process
    Private proLoc As New System.Diagnostics.Process
    ''' <summary>
    ''' Each connection is a separate new instance that stays closed until code elsewhere sets its
    ''' connection string and opens it.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeImg As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeCom As New SqlConnection
    Private cnnBDOpeDoc As New SqlConnection
    Private cnnBDOpeInf As New SqlConnection
    Private cnnBDOpeCanc As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private cnnBDOpeIva As New SqlConnection
    Private cnnBDOpeAlm As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDCveSat As New SqlConnection
    Private cnnBDUniSat As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' Objects that share a suffix, such as dapFec, dasFec, cmdFec, davFec and datFec, form one
    ''' query set: the command feeds the adapter, the adapter fills the DataSet, and the table and
    ''' view expose its rows.
    ''' </summary>
    Private cmdSum As New SqlCommand
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private dasIns As New DataSet
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private cmdCdx As New SqlCommand
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private cmdCdxIns As New SqlCommand
    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private dasAlm As New DataSet
    Private davDoc As New DataView
    Private dapDoc As New SqlDataAdapter
    Private dasDoc As New DataSet
    Private datDoc As New DataTable
    Private cmdDoc As New SqlCommand
    Private davInf As New DataView
    Private dapInf As New SqlDataAdapter
    Private dasInf As New DataSet
    Private datInf As New DataTable
    Private cmdInf As New SqlCommand
    Private davCanc As New DataView
    Private dapCanc As New SqlDataAdapter
    Private dasCanc As New DataSet
    Private datCanc As New DataTable
    Private cmdCanc As New SqlCommand
    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private dasCompras As New DataSet
    Private dapCiudades As New SqlDataAdapter
    Private cmdCiudades As New SqlCommand
    Private cmdDatos As New SqlCommand
    Private cmdIva As New SqlCommand
    Private dasIva As New DataSet
    Private dapIva As New SqlDataAdapter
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
    Private dapCveS As New SqlDataAdapter
    Private cmdCveS As New SqlCommand
    Private dapUniS As New SqlDataAdapter
    Private cmdUniS As New SqlCommand
    ''' <summary>
    ''' In VB the number in an array declaration is the upper bound, so MsgErr holds 11 slots,
    ''' indexed 0 to 10.
    ''' </summary>
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' ctrlSel also has 11 slots (0 to 10); intMax equals its upper bound, and strMax is that same
    ''' value padded to three digits.
    ''' </summary>
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    ''' <summary>
    ''' Every fragment starts with a backslash, so it can be appended directly to a base folder path
    ''' that has no trailing separator.
    ''' </summary>
    Private strDirSie As String = "\Sistemas SIERRA"
    Private strDirFac As String = "\Facturación\Reps"
    Private strDirCfdi As String = "\Facturación\Cfdi"
    Private strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de datos SQL"
    ''' <summary>
    ''' intMaxOpc equals the upper bound of ctrlMenu, which has four slots, 0 to 3.
    ''' </summary>
    Private intMaxOpc As Integer = 3
    Private ctrlMenu(3) As System.Windows.Forms.MenuItem
    Private opfExplorador As New System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' E and B have 65 slots each (0 to 64), and Ped, Fec and Adu have 101 slots each (0 to 100).
    ''' </summary>
    Private E(64) As Integer
    Private B(64) As String
    Private Ped(100) As String
    Private Fec(100) As String
    Private Adu(100) As String
    Private claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Field initializers run before this body, so every field above already exists when
    ''' InitializeComponent creates the designer controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' When disposing is True, the designer container is released first; the base form is disposed
    ''' in every case.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
