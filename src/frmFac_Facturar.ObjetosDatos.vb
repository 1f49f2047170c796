' Holds the form's constructor, its Dispose override and the fields that the rest of the form
' class shares: SQL Server connections, commands, data adapters, data sets, views and tables, plus
' fixed-size arrays, default keys and work folders, and XML documents. Visual Basic runs every
' field initializer here after the base Form constructor and before InitializeComponent, so each
' object already exists when the designer code and later handlers run. Option Strict Off allows
' implicit narrowing conversions, such as the Integer literal assigned to a String field further
' down.
Option Strict Off
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports System.Diagnostics

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' Builds the form. Controls exist only after InitializeComponent, so any setup that touches
    ''' them must follow that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub 'New

    'Form invalida a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' A disposing value of True means Dispose was called from code, not by the finalizer, so
        ' managed objects such as the designer's component container can still be released.
        If disposing Then
            ' The container stays Nothing when the designer added no components, so this guard
            ' avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own resources are released whatever the
        ' value of disposing.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Created with the form and reused, so its settings carry over from one use to the next.
    ''' </summary>
    Public opfExplorador As New OpenFileDialog() 'CommonDialog
    Public proProc As New System.Diagnostics.Process() 'Process

    ''' <summary>
    ''' With As New, each name in a single declaration gets its own separate SqlConnection rather
    ''' than sharing one object.
    ''' </summary>
    Public cnnBDOpe, cnnBDSum, cnnBDCnt3 As New SqlClient.SqlConnection

    Private cmdCxpIns As SqlClient.SqlCommand
    Private cmdCxpAnt As SqlClient.SqlCommand
    Public along As Long
    Private intSqlError As Integer
    ''' <summary>
    ''' All three start at zero, because Decimal fields default to 0.
    ''' </summary>
    Public decError, decOpe, decOpeAnt As Decimal
    Private lngLong As Long

    ''' <summary>
    ''' Each connection in this list is a distinct instance. None has a connection string yet, so
    ''' each must be configured before it is opened.
    ''' </summary>
    Public cnnBDOpeNot, _
           cnnBDOpeCli, cnnBDOpeCli2, cnnBDOpeSal, cnnBDOpeOpe, cnnBDOpeFec, cnnBDOpePrv, _
           cnnBDOpeFeFol, cnnBDOpeIns, cnnBDPolSerie, _
           cnnBDOpePre, cnnBDOpeCoc, _
           cnnBDPol, cnnBDPolHse, _
           cnnBDOpe2, cnnBDOpeTri, cnnBDOpePed, cnnBDOpeMov, cnnBDOpeReg, cnnBDOpeIni, cnnBDOpeAge, cnnBDOpeFol, cnnBDOpeCom, _
           cnnBDOpeDoc, cnnBDOpeCiu, cnnBDOpeCdx, cnnBDOpeCdx3, cnnBDOpeCdxIns, cnnBDOpePorIva, _
           cnnBDCxc, _
           cnnBDOpeUpc, cnnBDOpeImg, cnnBDOpeDoc2, _
           cnnBDCveSat, cnnBDUniSat, cnnBDInsExp, cnnBDCdxUb, _
           cnnBDOpeIva, _
           cnnBDCnt, cnnBDCnt2, cnnBDCntCdx, cnnBDCntNomCta, cnnBDCntfolio As New SqlClient.SqlConnection
    Public cmdNomCta As New SqlClient.SqlConnection
    Private claCtoPrm As New claseCtoPrm
    Private claRedondeo As New claseRedondeo
    Private claImpTxt As New claseImporteAtexto
    ''' <summary>
    ''' One progress form is created per billing form instance and lives as long as it does.
    ''' </summary>
    Public frmEnviando As frmFac_ManEnviando = New frmFac_ManEnviando
    Public proLoc As New System.Diagnostics.Process() 'Process
    Public dapCveS As New SqlClient.SqlDataAdapter
    Public cmdCveS As New SqlClient.SqlCommand
    Public dapUniS As New SqlClient.SqlDataAdapter
    Public cmdUniS As New SqlClient.SqlCommand
    ''' <summary>
    ''' WithEvents lets methods of this class declared with Handles react to this object's events.
    ''' Friend makes it visible across the assembly but not outside it.
    ''' </summary>
    Friend WithEvents dapCnt As New SqlClient.SqlDataAdapter
    Public dasCnt As New DataSet
    Friend WithEvents cmdCnt As New SqlClient.SqlCommand
    Public davCnt As New DataView
    Friend WithEvents dapCnt5 As New SqlClient.SqlDataAdapter
    Friend WithEvents dapUpc As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdUpc As New SqlClient.SqlCommand
    Public dasUpc As New DataSet
    Public dapCli As New SqlClient.SqlDataAdapter
    Public dasCli As New DataSet
    Friend WithEvents cmdCli As New SqlClient.SqlCommand
    Public davCli As New DataView
    Public datCli As New DataTable
    Friend WithEvents cmdSum As New SqlClient.SqlCommand
    Public davSal As New DataView
    Public dapSal As New SqlClient.SqlDataAdapter
    Public dasSal As New DataSet
    Public datSal As New DataTable
    Friend WithEvents cmdSal As New SqlClient.SqlCommand
    Public davCoc As New DataView
    Public dapCoc As New SqlClient.SqlDataAdapter
    Public dasCoc As New DataSet
    Public datCoc As New DataTable
    Friend WithEvents cmdCoc As New SqlClient.SqlCommand
    Friend WithEvents dapSerie As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdSerie As New SqlClient.SqlCommand
    Friend WithEvents dasSerie As New DataSet
    Public dapZon As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdZon As New SqlClient.SqlCommand
    Public dasZon As New DataSet
    Public dapHoj As New SqlClient.SqlDataAdapter
    Public dapRfc5 As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdRfc5 As New SqlClient.SqlCommand
    Public dapIns As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdIns As New SqlClient.SqlCommand
    Public dasIns As New DataSet
    Friend WithEvents dapReg As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdReg As New SqlClient.SqlCommand
    Public dasReg As New DataSet
    Friend WithEvents dapOpe As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdOpe As New SqlClient.SqlCommand
    Public dasOpe As New DataSet
    Friend WithEvents dapPed As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdPed As New SqlClient.SqlCommand
    Public dasPed As New DataSet
    Friend WithEvents davCdx As New DataView
    Friend WithEvents dapCdx As New SqlClient.SqlDataAdapter
    Friend WithEvents dasCdx As New DataSet
    Public datCdx As New DataTable
    Public cmdCdx As New SqlClient.SqlCommand
    Friend WithEvents davPre As New DataView
    Friend WithEvents dapPre As New SqlClient.SqlDataAdapter
    Friend WithEvents dasPre As New DataSet
    Friend WithEvents datPre As New DataTable
    Public cmdPre As New SqlClient.SqlCommand
    Friend WithEvents davTri As New DataView
    Friend WithEvents dapTri As New SqlClient.SqlDataAdapter
    Friend WithEvents dasTri As New DataSet
    Public datTri As New DataTable
    Public cmdTri As New SqlClient.SqlCommand
    Public davCdx2 As New DataView
    Public dapCdx2 As New SqlClient.SqlDataAdapter
    Public dasCdx2 As New DataSet
    Public datCdx2 As New DataTable
    Public cmdCdx2 As New SqlClient.SqlCommand
    Public davCdx3 As New DataView
    Public dapCdx3 As New SqlClient.SqlDataAdapter
    Public dasCdx3 As New DataSet
    Public datCdx3 As New DataTable
    Public cmdCdx3 As New SqlClient.SqlCommand
    Public davCdxUb As New DataView
    Public dapCdxUb As New SqlClient.SqlDataAdapter
    Public dasCdxUb As New DataSet
    Public datCdxUb As New DataTable
    Public cmdCdxUb As New SqlClient.SqlCommand
    Public davCdxIns As New DataView
    Public dapCdxIns As New SqlClient.SqlDataAdapter
    Public dasCdxIns As New DataSet
    Public datCdxIns As New DataTable
    Public cmdCdxIns As New SqlClient.SqlCommand

    Public dapAlm As New SqlClient.SqlDataAdapter
    Public cmdAlm As New SqlClient.SqlCommand
    Public dasAlm As New DataSet
    Friend WithEvents dapFec As New SqlClient.SqlDataAdapter
    Public dasFec As New DataSet
    Public cmdFec As New SqlClient.SqlCommand
    Friend WithEvents davFec As New DataView
    Friend WithEvents datFec As New DataTable
    Public dapHse As New SqlClient.SqlDataAdapter
    Public cmdHse As New SqlClient.SqlCommand
    Public dasHse As New DataSet
    Friend WithEvents davHse As New DataView
    Public datHse As New DataTable
    Public dapOc As New SqlClient.SqlDataAdapter
    Public dapFolFe As New SqlClient.SqlDataAdapter
    Public cmdFolFe As New SqlClient.SqlCommand
    Public dasFolFe As New DataSet
    Public dapDoc As New SqlClient.SqlDataAdapter
    Public cmdDoc As New SqlClient.SqlCommand
    Public davDoc As New DataView
    Public dasDoc As New DataSet
    Public datDoc As New DataTable
    Public dapDoc2 As New SqlClient.SqlDataAdapter
    Public cmdDoc2 As New SqlClient.SqlCommand
    Public dasDoc2 As New DataSet
    Public davDoc2 As New DataView
    Public dapFol As New SqlClient.SqlDataAdapter
    Public cmdFol As New SqlClient.SqlCommand
    Public dasFol As New DataSet
    Friend WithEvents dapCompras As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdCompras As New SqlClient.SqlCommand
    Public dasCompras As New DataSet
    Friend WithEvents dapCiudades As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdCiudades As New SqlClient.SqlCommand
    Public cmdDatos As New SqlClient.SqlCommand
    Public cmdIva As New SqlClient.SqlCommand
    Public dasIva As New DataSet
    Public davIva As New DataView
    Public datIva As New DataTable
    Public dapIva As New SqlClient.SqlDataAdapter
    Public cmdMov As New SqlClient.SqlCommand
    Public dasMov As New DataSet
    Public dapMov As New SqlClient.SqlDataAdapter
    Public davMov As New DataView
    Public datMov As New DataTable
    Public cmdIni As New SqlClient.SqlCommand
    Public dasIni As New DataSet
    Public dapIni As New SqlClient.SqlDataAdapter
    Public davIni As New DataView
    Public datIni As New DataTable
    Public cmdAge As New SqlClient.SqlCommand
    Public dasAge As New DataSet
    Public dapAge As New SqlClient.SqlDataAdapter
    Public cmdPorIva As New SqlClient.SqlCommand
    Public dasPorIva As New DataSet
    Public dapPorIva As New SqlClient.SqlDataAdapter
    Friend WithEvents dapProveedores As New SqlClient.SqlDataAdapter
    Friend WithEvents cmdProveedores As New SqlClient.SqlCommand
    Friend WithEvents dasProveedores As New DataSet
    Public dapSel As New SqlClient.SqlDataAdapter
    Public cmdSel As New SqlClient.SqlCommand
    Public dasSel As New DataSet
    Public datSel As New DataTable
    Public davSel As New DataView
    Public dapGpo As New SqlClient.SqlDataAdapter
    Public cmdGpo As New SqlClient.SqlCommand
    Public dasGpo As New DataSet
    Public dapCuenta As New SqlClient.SqlDataAdapter
    Public cmdCuenta As New SqlClient.SqlCommand
    Public dapPol As New SqlClient.SqlDataAdapter
    Public cmdPol As New SqlClient.SqlCommand
    Public dapTipPol As New SqlClient.SqlDataAdapter
    Public cmdTipPol As New SqlClient.SqlCommand
    Public dasTipPol As New DataSet
    Public dapNivInf As New SqlClient.SqlDataAdapter
    Public cmdNivInf As New System.Data.SqlClient.SqlCommand

    Public strMdl, strCve As String
    ''' <summary>
    ''' A class-level Dim is Private. Bound 10 gives 11 slots, indexes 0 through 10.
    ''' </summary>
    Dim MsgErr(10) As String

    Public strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' Bound 10 gives 11 slots, indexes 0 through 10. This matches intMax.
    ''' </summary>
    Public ctrlSel(10) As CheckBox
    Public intMax As Integer = 10
    ''' <summary>
    ''' Holds the same number as intMax, written with three digits.
    ''' </summary>
    Public strMax As String = "010"
    Public strClaveCnt As String = "0001"
    Public strClavePrm As String = "0001"
    ''' <summary>
    ''' The trailing space keeps the procedure name apart from any arguments appended to this text.
    ''' </summary>
    Public strIncFolioCnt As String = "EXEC dbo.FolioCnt "
    Public cmdFolio As New SqlClient.SqlCommand
    ''' <summary>
    ''' Option Strict Off lets the Integer 3 convert implicitly, so the field holds the string "3".
    ''' </summary>
    Public strTipoMov As String = 3
    Public intTipMov As Integer = 3
    ''' <summary>
    ''' Bound 100 gives 101 Decimal slots, all starting at 0.
    ''' </summary>
    Public decSel(100) As Decimal
    ''' <summary>
    ''' Each of the three arrays gets bound 999, that is 1,000 slots. intMaxPos below repeats that
    ''' bound.
    ''' </summary>
    Public Ped(999), Fec(999), Adu(999) As String
    Public intMaxPos As Integer = 999
    Public intMaxOpc As Integer = 10
    ''' <summary>
    ''' Bound 10 gives 11 slots, which matches intMaxOpc.
    ''' </summary>
    Public ctrlMenu(10) As MenuItem
    ''' <summary>
    ''' E and B each have bound 64, so they share indexes 0 through 64.
    ''' </summary>
    Public E(64) As Integer
    Public B(64) As String
    Public intM As Integer = 5
    Public claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Starts True when the form is constructed.
    ''' </summary>
    Public bLoad As Boolean = True

    'Directorios de trabajo
    Public strDirSie As String = "\Sistemas SIERRA"
    ''' <summary>
    ''' Each work folder here begins with a backslash and has none at the end.
    ''' </summary>
    Public strDirFac As String = "\Facturación\Reps"
    Public strDirCfdi As String = "\Facturación\Cfdi"
    Public strDirUti As String = "\Utilerias SIERRA\Utilerias de Base de datos SQL"
    ''' <summary>
    ''' Bound 13 gives 14 integers, indexes 0 through 13, all starting at 0.
    ''' </summary>
    Dim intVal(13) As Integer
    Public strClaveGrl As String = "0001"
    Public strDelim As String = ","
    'Parte del archivo xml que se exportará
    Dim doc As New System.Xml.XmlDocument
    Dim tim As New System.Xml.XmlDocument
    ''' <summary>
    ''' Passing False makes the encoding write no byte order mark at the start of output.
    ''' </summary>
    Dim UTF8withoutBOM As New System.Text.UTF8Encoding(False)
    ''' <summary>
    ''' Starts True for each new form instance.
    ''' </summary>
    Dim validSchema As Boolean = True
    ''' <summary>
    ''' CFDICompleto and CFDITimbrado are separate empty documents, each created once per form
    ''' instance.
    ''' </summary>
    Dim CFDICompleto As New System.Xml.XmlDocument
    Dim CFDITimbrado As New System.Xml.XmlDocument

    ''' <summary>
    ''' Starts False when the form is constructed.
    ''' </summary>
    Dim bolActCmb As Boolean = False
#End Region

End Class
