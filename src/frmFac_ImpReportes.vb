' Hosts a Crystal Reports viewer that fills the window. It holds one report object per numbered
' report the form can show. When the form loads, it first resolves the Program Files folder into
' strPF. It then calls ExhibeReporte behind a wait cursor, so any use of strPF there already sees
' the resolved path. Only after that does it resize the controls, center the window and apply the
' logo icon. The Closed handler branches on modRep.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.Odbc

Partial Public Class frmFac_ImpReportes
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Standard designer disposal: the component container is only released on an explicit
        ' Dispose, not when called from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.DisplayGroupTree = False
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 0)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.SelectionFormula = ""
        Me.CrystalReportViewer1.ShowCloseButton = False
        Me.CrystalReportViewer1.ShowGroupTreeButton = False
        Me.CrystalReportViewer1.ShowRefreshButton = False
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(1002, 668)
        Me.CrystalReportViewer1.TabIndex = 0
        Me.CrystalReportViewer1.ViewTimeSelectionFormula = ""
        '
        'frmFac_ImpReportes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1000, 668)
        Me.Controls.Add(Me.CrystalReportViewer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFac_ImpReportes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema de Facturación - Imprimir"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    ''' <summary>
    ''' Every report field below is created by its initializer when the form is constructed, before
    ''' InitializeComponent runs, whichever report is later displayed.
    ''' </summary>
    Private cyrReporte1 As New cyrGrupos
    Private cyrReporte7 As New cyrInsumosSolPre
    Private cyrReporte8 As New cyrFacPorCli
    Private cyrReporte9 As New cyrAlmacen
    Private cyrReporte10 As New cyrClientes
    Private cyrReporte11 As New cyrClientes2
    Private cyrReporte12 As New cyrFacPorFec
    Private cyrReporte13 As New cyrFacPorIns
    Private cyrReporte14 As New cyrFacPorDoc
    Private cyrReporte15 As New cyrPresupuestos
    Private cyrReporte16 As New cyrFacPorCliRes
    Private cyrReporte17 As New cyrFacPorInsRes
    Private cyrReporte18 As New cyrFacPorDocRes
    Private cyrReporte19 As New cyrFacPorFecRes
    Private cyrReporte20 As New cyrCliPorIns
    Private cyrReporte21 As New cyrInsPorCli
    ''' <summary>
    ''' Unlike the typed report classes around it, this and the other bare ReportDocument fields
    ''' carry no embedded report. A report file must be loaded into them before a viewer can show
    ''' them.
    ''' </summary>
    Private cyrReporte24 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte26 As New cyrFacAnualPorTipo
    Private cyrReporte27 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte28 As New cyrGruposIns
    Private cyrReporte29 As New cyrFacAnualPorInsumo
    Private cyrReporte30 As New cyrFacAnualPorProveedor
    Private cyrReporte31 As New cyrFacAnualPorGrupo
    Private cyrReporte32 As New cyrGruposIns2
    Private cyrReporte33 As New cyrInsumosSolPre2
    Private cyrReporte34 As New cyrFacAnualPorInsumo2
    Private cyrReporte35 As New cyrFacAnu
    Private cyrReporte36 As New cyrPedimentos
    Private cyrReporte37 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte38 As New cyrFacPorIva
    Private cyrReporte40 As New cyrInsumos2
    Private cyrReporte41 As New cyrCuentas3
    Private cyrReporte43 As New cyrHojaInv
    Private cyrReporte44 As New cyrFacAnualPorAgente
    Private cyrReporte45 As New cyrCliPorAge
    Private cyrReporte47 As New cyrHojSerCli
    Private cyrReporte48 As New cyrHojSerAse
    Private cyrReporte49 As New cyrHojSerSer
    Private cyrReporte51 As New cyrZonas
    Private cyrReporte52 As New cyrTabRef
    Private cyrReporte53 As New cyrHojSerOfi
    Private cyrReporte54 As New cyrHojSerDep
    Private cyrReporte55 As New cyrHojSerZon
    Private cyrReporte56 As New cyrHojSerGpo
    Private cyrReporte57 As New cyrOficinas
    Private cyrReporte58 As New cyrServicios
    Private cyrReporte59 As New cyrAsesores
    Private cyrReporte60 As New cyrProveedores
    Private cyrReporte61 As New cyrProveedores2
    Private cyrReporte62 As New cyrSerie
    Private cyrReporte63 As New cyrSeriePorInsumo
    Private cyrReporte64 As New cyrSeriePorProveedor
    Private cyrReporte65 As New cyrSeriePorCliente
    Private cyrReporte66 As New cyrAudCxc
    Private cyrReporte67 As New cyrAudCnt
    Private cyrReporte68 As New cyrFacSierra
    Private cyrReporte69 As New cyrFacPorIns2
    Private cyrReporte70 As New cyrGpoIng
    Private cyrReporte71 As New cyrGpoCom
    Private cyrReporte72 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte73 As New cyrFeFolios
    Private cyrReporte74 As New cyrFeInfMes
    Private cyrReporte75 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte76 As New cyrEnvios
    Private cyrReporte78 As New cyrEstadoCuenta2
    Private cyrReporte79 As New cyrCtoVtaAnu
    Private cyrReporte82 As New cyrCtoVtaGraf
    Private cyrReporte83 As New cyrFacPorImpCto
    Private cyrReporte84 As New cyrTipPol
    Private cyrReporte86 As New cyrBancosSat
    Private cyrReporte90 As New cyrRepSeguridad
    Private cyrReporte91 As New cyrRepUsuarios

    Dim davCdx As New DataView
    Dim datTabla As New DataTable
    Dim datTabla2 As New DataTable
    Dim datTabla3 As New DataTable
    ''' <summary>
    ''' Both folder fragments begin with a backslash, so each can be appended directly to a folder
    ''' path that has no trailing separator.
    ''' </summary>
    Dim strDirSie As String = "\Sistemas SIERRA"
    Dim strDirFac As String = "\Facturación\Reps"
    Dim strIva As String
    Dim intI As Integer
    Dim strMon As String
    Dim strFolio As String
    Dim strPdf As String
    Dim strFactura As String
    Dim strPF As String


    Private Sub frmFac_ImpReportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PROCESSOR_ARCHITECTURE reflects the bitness of the running process. A 64-bit process
        ' reports AMD64 and is sent to ProgramFiles(x86). A 32-bit process on 64-bit Windows
        ' reports x86, and its ProgramFiles already points at the x86 folder. Either way, strPF
        ' ends up naming the 32-bit Program Files folder on those systems. On other architecture
        ' values it takes plain ProgramFiles.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ' The wait cursor covers only the report preparation. The cursor is reset right after, so
        ' it does not stay on during resizing. If ExhibeReporte throws, the reset line is skipped.
        Cursor.Current = Cursors.WaitCursor
        ExhibeReporte()
        Cursor.Current = Cursors.Default
        ' Permite acomodar el tamaño de los Controles  *******************************
        Dim mResizeForm As New claseResizeForm
        ' Scaling happens after the report is prepared, so the viewer is resized together with the
        ' other controls to the mWidht and mHeight dimensions.
        mResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' ************************************************************************

        ' Centra la Pantalla *******************************************************
        Me.CenterToScreen()
        ' ************************************************************************
        Dim objLogoForm = New claseLogoSierra
        ' The logo is loaded first; reading its icon afterwards may still fail.
        objLogoForm.clase_ExhibeLogo()
        ' Any failure to assign the icon is swallowed, leaving the form's default icon in place
        ' and letting the load finish normally.
        Try
            Me.Icon = objLogoForm.clase_icon
        Catch ex As Exception

        End Try


    End Sub

    Private Sub frmFac_ImpReportes_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Select Case modRep
            Case 6, 7, 10, 11, 12, 13, 14, 15, 17, 18, 19, 22, 23

            Case Else

        End Select

    End Sub
End Class
