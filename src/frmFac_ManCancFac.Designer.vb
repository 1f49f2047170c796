Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmFac_ManCancFac
	Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    Private proProc As New Process
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCxc As New SqlConnection
    Private cnnBDOpeZon As New SqlConnection
    Private cnnBDCxcPag As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private cnnBDOpeCom As New SqlConnection
    Private cnnBDOpeDoc As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection
    Private cnnBDOpePorIva As New SqlConnection
    Private cnnBDOpeIva As New SqlConnection
    Private cnnBDOpeAlm As New SqlConnection
    Private cnnBDOpeCiu As New SqlConnection
    Private cnnBDOpeFec As New SqlConnection
    Private cnnBDOpeImg As New SqlConnection
    Private cnnBDOpeFac As New SqlConnection
    Private cnnBDOpeFac2 As New SqlConnection
    Private claImpTxt As New claseImporteAtexto
    Private dapFactura As New SqlDataAdapter
    Private cmdFactura As New SqlCommand
    Private dasFactura As New DataSet
    Private davFactura As New DataView
    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private davFec As New DataView
    Private datFec As New DataTable
    Private dapOpe As New SqlDataAdapter
    Private dasOpe As New DataSet
    Private cmdOpe As New SqlCommand
    Private davOpe As New DataView
    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private dasIns As New DataSet
    Private dapPag As New SqlDataAdapter
    Private cmdPag As New SqlCommand
    Private dasPag As New DataSet
    Private cmdSum As New SqlCommand
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private cmdCdx As New SqlCommand
    Private davCxc As New DataView
    Private dapCxc As New SqlDataAdapter
    Private dasCxc As New DataSet
    Private datCxc As New DataTable
    Private cmdCxc As New SqlCommand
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
    Private dapZon As New SqlDataAdapter
    Private cmdZon As New SqlCommand
    Private dasZon As New DataSet
    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private dasGpo As New DataSet
    Private dapCnt As New SqlDataAdapter
    Private cmdCnt As New SqlCommand
    Private MsgErr(10) As String
    Private strZfac As String = "ZFACTURA"
    Private strClaveCnt As String = "0001"
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    Private strDirSie As String = "\Soluciones NORTE"
    Private strDirCfdi As String = "\Facturación\Cfdi"
    Private strDirUti As String = "\Utilerias NORTE\Utilerias de Base de datos SQL"
    Private intMaxOpc As Integer = 3
    Private ctrlMenu(3) As System.Windows.Forms.MenuItem
    Private opfExplorador As New System.Windows.Forms.OpenFileDialog
    Private claRegSeg As New claseRegistraSeguridad
    Private bLoad As Boolean = True

#Region "Código generado por el Diseñador de Windows Forms "
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub
    'Descartar invalidaciones de formulario para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents grdCdx As clase_DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TablaIva As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    Friend WithEvents txtAlm As System.Windows.Forms.Label
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents txtPed As System.Windows.Forms.Label
    Friend WithEvents txtAdu As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents dtpFei As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdDoc As clase_DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As ControlTextBoxEntero.DataGridTextBoxColumnNoActiveCell
#End Region

End Class
