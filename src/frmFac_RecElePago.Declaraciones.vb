' Holds the shared state of the payment-receipt form: SQL connections, data adapters, commands,
' datasets, views and tables for each data area, two XML documents, an encoding, status flags,
' folder fragments, a file dialog and a process. Every field is created when the form is built, so
' the form's other members can use them without checking for Nothing. The constructor builds the
' designer controls, and Dispose releases the designer components before handing off to the base
' form.
#Region "Imports"

Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Xml
Imports System.Text
Imports System.ServiceModel
Imports Cfd32ClassLibraryTableAdapters
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports System.ServiceModel.Dispatcher
Imports System.ServiceModel.Channels
Imports System.Web.Services.Protocols

#End Region

Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Each connection is a separate object, so different queries can keep their own connection
    ''' without sharing one; none is opened or given a connection string here.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeFol As New SqlConnection 'Para el folio unico de recepcion de pagos
    Private cnnBDOpeZon As New SqlConnection
    Private cnnBDOpeFac As New SqlConnection
    Private cnnBDOpeSum As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeSat As New SqlConnection
    Private cnnBDOpePag As New SqlConnection 'Para la forma de Pago
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCnt2 As New SqlConnection
    Private cnnBDCxc As New SqlConnection
    Private cnnBDCxcDoc As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntfolio As New SqlConnection
    Private cnnBDCdxR As New SqlConnection
    Private claRedondeo As New claseRedondeo
    Private frmImpFactura As New frmFac_ImpReportes
    ''' <summary>
    ''' Adapters, datasets, commands, views and tables are grouped by a common suffix, and fields
    ''' sharing a suffix are used together for the same query area.
    ''' </summary>
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private cmdCdx As New SqlCommand
    Private davCdx As New DataView
    Private datCdx As New DataTable
    'Modificaciones jul 2013
    Private dapCdxR As New SqlDataAdapter
    Private dasCdxR As New DataSet
    Private cmdCdxR As New SqlCommand
    Private davCdxR As New DataView
    Private datCdxR As New DataTable
    Private dapOpe As New SqlDataAdapter
    Private dasOpe As New DataSet
    Private cmdOpe As New SqlCommand
    Private davOpe As New DataView
    Private dapPag As New SqlDataAdapter
    Private dasPag As New DataSet
    Private cmdPag As New SqlCommand
    Private davPag As New DataView
    Private dapZon As New SqlDataAdapter
    Private cmdZon As New SqlCommand
    Private dasZon As New DataSet
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private dapCxc As New SqlDataAdapter
    Private dasCxc As New DataSet
    Private cmdCxc As New SqlCommand
    Private davCxc As New DataView
    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private dasTipPol As New DataSet
    Private dapBan As New SqlDataAdapter
    Private cmdBan As New SqlCommand
    Private dasBan As New DataSet
    Private dapCnt As New SqlDataAdapter
    Private cmdCnt As New SqlCommand
    Private dapCiu As New SqlDataAdapter
    Private dasCiu As New DataSet
    Private cmdCiu As New SqlCommand
    Private davCiu As New DataView
    Private datCiu As New DataTable
    Private dapClientes As New SqlDataAdapter
    Private cmdClientes As New SqlCommand
    Private dasClientes As New DataSet
    Private dapBanSat As New SqlDataAdapter
    Private cmdBanSat As New SqlCommand
    Private dasBanSat As New DataSet
    Private cmdSum As New SqlCommand
    Private dapSum As New SqlDataAdapter
    Private dasSum As New DataSet
    Private davSum As New DataView
    Private datSum As New DataTable
    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter
    Private dasDatos As New DataSet
    Private davDatos As New DataView
    Private datDatos As New DataTable
    Private dapPol As New SqlDataAdapter
    Private dapCli As New SqlDataAdapter
    Private dasCli As New DataSet
    Private cmdCli As New SqlCommand
    Private davCli As New DataView
    Private datCli As New DataTable
    Private dapFol As New SqlDataAdapter
    Private dasFol As New DataSet
    Private cmdFol As New SqlCommand
    Private davFol As New DataView
    Private datFol As New DataTable
    Private dapFac As New SqlDataAdapter
    Private dasFac As New DataSet
    Private cmdFac As New SqlCommand
    Private davFac As New DataView
    Private datFac As New DataTable
    ''' <summary>
    ''' The batch text only runs the stored procedure sp_FolioRecPag; it has no parameters and no
    ''' reads of its own.
    ''' </summary>
    Private strIncFolioRp As String = "EXEC sp_FolioRecPag"
    Private cmdFolio As New SqlCommand
    Private dapDoc As New SqlDataAdapter
    Private cmdDoc As New SqlCommand
    Private dapParametros As New SqlDataAdapter
    Private cmdParametros As New SqlCommand


    ''' <summary>
    ''' One document is kept for the complete XML and another for the stamped XML, so the two
    ''' versions can be held at the same time.
    ''' </summary>
    Private CFDICompleto As New XmlDocument
    Private CFDITimbrado As New XmlDocument
    ''' <summary>
    ''' Passing False to UTF8Encoding means no byte-order mark is emitted when text is written with
    ''' this encoding.
    ''' </summary>
    Private UTF8withoutBOM As Encoding = New UTF8Encoding(False)
    Private validSchema As Boolean = True 'Indica si se deberá validar contra un esquema determinado
    ''' <summary>
    ''' These flags all start as False and only change through the form's other code.
    ''' </summary>
    Private bolTimbrar As Boolean = False
    Private okValida As Boolean = False
    Private bLoad As Boolean = False
    ''' <summary>
    ''' Each folder fragment begins with a backslash, so it joins cleanly when appended to a base
    ''' path that has no trailing separator.
    ''' </summary>
    Private strDirSie As String = "\Northwind Software"
    Private strDirUti As String = "\Utilerias Northwind\Utilerias de Base de datos SQL"
    Private strDirFac As String = "\Facturación\Reps"
    Private strDirCfdi As String = "\Facturación\Cfdi"
    ''' <summary>
    ''' A single dialog and a single process object are created per form instance and reused.
    ''' </summary>
    Private opfExplorador As New OpenFileDialog
    Private proProc As New Process
#End Region

    ''' <summary>
    ''' InitializeComponent has to run first so the designer controls exist before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The Finally block makes sure the base form is disposed even if disposing the components
    ''' throws. When disposing is False, as during finalization, the managed components are left
    ''' alone.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class 'frmFac_RecElePago
