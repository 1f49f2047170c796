' Holds the form's shared data-access state: one SqlConnection per database, plus SqlDataAdapter,
' SqlCommand and DataSet objects grouped by table. All of these are instance fields created with
' the form, so every method of the class works on the same objects. The constructor builds the
' designer controls, and Dispose releases them.
Imports System.Data.SqlClient
Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo

    'Conexiones a las bases de datos
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeIva As New SqlConnection
    Dim cnnBDOpePrv As New SqlConnection
    Dim cnnBDOpeAlm As New SqlConnection
    Dim cnnBDOpeFol As New SqlConnection
    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDOpeCli As New SqlConnection
    Dim cnnBDOpeIns As New SqlConnection
    Dim cnnBDCxc As New SqlConnection
    Dim cnnNvaTab As New SqlConnection

    'Conexiones de pronthis para cada tabla
    Dim dapOpe As New SqlDataAdapter
    Dim cmdOpe As New SqlCommand
    Dim cmdNvaTab As New SqlCommand

    Dim dapFol As New SqlDataAdapter
    Dim cmdFol As New SqlCommand

    Dim dapCnt As New SqlDataAdapter
    Dim cmdCnt As New SqlCommand

    Dim dapPrv As New SqlDataAdapter
    Dim cmdPrv As New SqlCommand
    Dim dasPrv As New DataSet

    Dim dapAlm As New SqlDataAdapter
    Dim cmdAlm As New SqlCommand
    Dim dasAlm As New DataSet

    Dim dapAge As New SqlDataAdapter
    Dim cmdAge As New SqlCommand
    Dim dasAge As New DataSet

    Dim cmdIva As New SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlDataAdapter

    Dim dapTipPol As New SqlDataAdapter
    Dim cmdTipPol As New SqlCommand
    Dim dasTipPol As New DataSet

    Dim dapCli As New SqlDataAdapter
    Dim cmdCli As New SqlCommand
    Dim dasCli As New DataSet

    Dim dapIns As New SqlDataAdapter
    Dim cmdIns As New SqlCommand
    Dim dasIns As New DataSet

    Dim cmdDatos As New SqlCommand

    ''' <summary>
    ''' Both folder strings start with a backslash, so they join a root path that has no trailing
    ''' separator.
    ''' </summary>
    Dim strDirSie As String = "\Programas Norte"
    Dim strDirRep As String = "\Facturación\Reps"
    ''' <summary>
    ''' Both keys start as "0001" and keep that value until code in the class assigns them.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim strClaveCnt As String = "0001"
    ''' <summary>
    ''' WithEvents lets methods declared with Handles opfExplorador receive the dialog's events.
    ''' </summary>
    Friend WithEvents opfExplorador As New System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' InitializeComponent runs first so that the designer controls exist before anything uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The null check skips disposal when the designer created no components, and the base call
        ' runs on both paths.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
