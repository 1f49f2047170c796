' Holds the form's SQL Server data-access fields: one connection named Ope, six numbered groups
' that each bundle a connection, adapter, command, dataset, view and table, and an adapter,
' command and dataset set for inserts. Every field is created with New when the form is built, so
' none starts as Nothing.
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDCdx1 As New SqlClient.SqlConnection
    Private cnnBDCdx2 As New SqlClient.SqlConnection
    Private cnnBDCdx3 As New SqlClient.SqlConnection
    Private cnnBDCdx4 As New SqlClient.SqlConnection
    Private cnnBDCdx5 As New SqlClient.SqlConnection
    Private cnnBDCdx6 As New SqlClient.SqlConnection

    Private dapIns As New SqlClient.SqlDataAdapter
    Private cmdIns As New SqlClient.SqlCommand
    Private dasIns As New DataSet

    ''' <summary>
    ''' Each numbered group keeps its adapter, dataset, command, view and table together under the
    ''' same suffix.
    ''' </summary>
    Private dapCdx1 As New SqlClient.SqlDataAdapter
    Private dasCdx1 As New DataSet
    Private cmdCdx1 As New SqlClient.SqlCommand
    Private davCdx1 As New DataView
    Private datCdx1 As New DataTable

    Private dapCdx2 As New SqlClient.SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlClient.SqlCommand
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable

    Private dapCdx3 As New SqlClient.SqlDataAdapter
    Private dasCdx3 As New DataSet
    Private cmdCdx3 As New SqlClient.SqlCommand
    Private davCdx3 As New DataView
    Private datCdx3 As New DataTable

    Private dapCdx4 As New SqlClient.SqlDataAdapter
    Private dasCdx4 As New DataSet
    Private cmdCdx4 As New SqlClient.SqlCommand
    Private davCdx4 As New DataView
    Private datCdx4 As New DataTable

    Private dapCdx5 As New SqlClient.SqlDataAdapter
    Private dasCdx5 As New DataSet
    Private cmdCdx5 As New SqlClient.SqlCommand
    Private davCdx5 As New DataView
    Private datCdx5 As New DataTable

    Private dapCdx6 As New SqlClient.SqlDataAdapter
    Private dasCdx6 As New DataSet
    Private cmdCdx6 As New SqlClient.SqlCommand
    Private davCdx6 As New DataView
    Private datCdx6 As New DataTable

    Private bLoad As Boolean = True

    ''' <summary>
    ''' InitializeComponent must run first, so the designer controls exist before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so the managed component
            ' container is left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
