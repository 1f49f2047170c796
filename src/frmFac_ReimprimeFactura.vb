Option Explicit On
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.DataSet
Imports System.Math
Imports System.ServiceModel
Partial Public Class frmFac_ReimprimeFactura
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Any Handles clause naming one of these controls requires its field to stay WithEvents, or
    ''' that handler will not compile.
    ''' </summary>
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
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents TablaIva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Despite their prefixes, txtAlm through txtIva are Labels. They only show values and take no
    ''' typing, and code that expects TextBox, ComboBox or DateTimePicker members on them will not
    ''' compile.
    ''' </summary>
    Friend WithEvents txtAlm As System.Windows.Forms.Label
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    ''' <summary>
    ''' cmbTip is a Label; the ComboBox is cmbTipo.
    ''' </summary>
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
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Subtotal As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As DataGridTextBoxColumnNoActiveCell
    'Clase exhibir logotipo                
    'Declarar conexiones requeridas
    'clase para convertir un importe a texto
    'para sumar la extension para verificar contra la suma de la factura (subtotal) el comando para averiguar la suma
    Dim strSum As String
    'DataAdapters 
    'Datasets
    'Comandos
    Dim strFec As String
    'Dataviews 
    'Variables para grid de inspecciones
    ''' <summary>
    ''' Close each reader before its connection runs another command or fills a DataSet; otherwise
    ''' that call throws because a reader is still open.
    ''' </summary>
    Dim darIns As SqlDataReader
    Dim strIns As String
    'Grid de conceptos
    Dim strCdx As String
    Dim darCdx As SqlDataReader
    'Conceptos y sus insumos
    Dim strCdxIns As String
    Dim darCdxIns As SqlDataReader
    'Almacen
    Dim darAlm As SqlDataReader
    Dim strAlm As String
    'Documentos anexos
    Dim strDoc As String
    Dim darDoc As SqlDataReader
    'Informes
    Dim strInf As String
    Dim darInf As SqlDataReader
    'Pólizas de cancelacion
    Dim strCanc As String
    Dim darCanc As SqlDataReader
    'Compras
    Dim darCompras As SqlDataReader
    Dim strCompras As String
    'CIUDADES
    Dim darCiudades As SqlDataReader
    Dim strCiudades As String
    'Datos de facturas
    Dim strDatos As String
    'Tabla de iva
    Dim darIva As SqlDataReader
    Dim strIva As String
    'Porcentajes de iva
    Dim darPorIva As SqlDataReader
    Dim strPorIva As String
    'Proveedores
    Dim darProveedores As SqlDataReader
    Dim strProveedores As String
    'Dataset para combo 2 
    Dim darSel As SqlDataReader
    Dim strSel As String
    'Dataset para combo 3(ombre de grupo)
    Dim darGpo As SqlDataReader
    Dim strGpo As String
    'Clave satat
    Dim darCveS As SqlDataReader
    Dim strCveS As String
    'Unidad satat
    Dim darUniS As SqlDataReader
    Dim strUniS As String
    'FORMULARIO    
    'Saber si estoy en modo de actualización 
    Dim bolExisteDoc As Boolean
    'Saber si estoy agregando un concepto (para grid de conceptos)
    Dim bolNuevoCdx As Boolean
    'Variables para cárga del formulario por vez primera
    Dim bLoad As Boolean
    'Declarar variable que indica error
    Dim bolError As Boolean
    'Variable bandera para indicar si la clave de almacen capturada existe en la tabla de almacenes
    Dim bolExisteAlm As Boolean
    'Para saber si la clave de iva capturada existe
    Dim bolExisteIva As Boolean
    'Para saber si el proveedor capturado existe
    Dim bolExistePrv As Boolean
    'Saber si la clave de insumo capturada existe
    Dim bolExisteIns As Boolean
    'Para saber si la ciudad existe 
    Dim bolExisteCiu As Boolean
    'Mensaje que arroja la clase de actualizaciones
    Dim intMensaje As Integer
    ''' <summary>
    ''' This has no As clause, so it is Object. Such a declaration compiles only with Option Strict
    ''' Off, and anything stored here is boxed and compared late-bound.
    ''' </summary>
    Dim Respuesta

    Dim intI As Integer 'Contador general
    Dim intReg As Integer ' Para saber en que registro estoy
    Dim intDoc As Integer ' Para saber cuantos documentos hay 
    Dim intMes As Integer
    Dim intDias As Integer
    Dim strGrupo As String
    Dim strTemporal As String
    Dim strCiu As String

    'clave del tipo de factura
    Dim strTip As String
    'Clave de la moneda
    Dim strMon As String
    'Verecores algebraicos
    'Variable que indica la clave del almacen
    Dim strClave As String
    'Verecores algebraicos
    Dim strClaveIns As String
    'factura electronica
    'Declaracion de variables enteras 
    ' Variable para hacer a un lado a un control dinamico
    'Valor que junta al máximo "ini" mas el registro (max=ini+5+20 trimestre)
    'variable para el iva
    Dim decIva As Decimal

    'Porcentaje de iva original
    Dim decPiv As Decimal
    'Tipo de cambio
    Dim decTca As Decimal
    'Variables de conceptos
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decExt As Decimal
    'Variables de totales
    Dim decTotSub As Decimal
    Dim decTotIva As Decimal
    Dim decTotTot As Decimal
    Dim decCto As Decimal
    Dim decPorcIva As Decimal
    Dim decTotRetIsr As Decimal
    Dim decTotRetIva As Decimal
    'Encabezado de tabla de iva
    Dim strTabIva As String
    Dim strTiv As String
    'Totales acumulados de iva de facturas con protesto
    Dim decPorIva As Decimal
    Dim decTem As Decimal
    Dim decSub As Decimal
    Dim DecTipCam As Decimal
    Dim decTotal As Decimal
    'Declarar 2 renglones de tipo Datarow
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    'Declarar variable string para el filtro de la consulta al buscar 
    Dim strFilNombre As String
    Dim strFilTipo As String
    Dim strFilFecha As String
    'Para filtrar por número de factura y/o anticipo
    Dim strFilFac As String
    'Para filtrar el contenido
    Dim strFiltro As String
    Dim strEdo As String
    Dim strFilMes As String
    Dim strFechaIni As String
    Dim strFechaFin As String


    'Tipo de movimiento de la poliza
    Dim strTipoMov As String
    'Clave de la póliza
    Dim strClavePol As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strNumFol As String 'Número de folio del comprobante 
    Dim strFecExp As String
    Dim strMes As String
    'Fechas con horas 
    Dim datFecha1 As DateTime
    Dim datFecha2 As DateTime
    'Datos para factura electronica
    Dim strNumCli As String
    Dim strRfc As String
    Dim strNomCli As String
    Dim strSer As String 'Serie del comprobante 
    Dim strNumApr As String 'Número de preautorizacóm
    Dim strAnoApr As String 'Año de preautorizacion
    Dim strSta As String
    Dim strIet As String
    Dim strPedImp As String
    Dim strFecImp As String
    Dim strAduImp As String
    Dim strFecG As String
    Dim strArch As String
    Dim strLinea As String
    Dim strPdf As String 'Establecer el nombre del archivo de pdf para buscar y cargarse
    Dim strTxt As String 'Establecer el nombre del archivo de texto
    Dim strPf As String 'Perfil del cliente
    Dim strPai As String 'Clave del país
    Dim strRfc2 As String
    Dim strDia As String
    Dim strAno As String
    Dim strTipo As String
    Dim datFecDoc As DateTime
    Dim datFecCanc As DateTime
    Dim decImp As Decimal
    Dim decTot As Decimal
    'Path de SIE y anexos
    'Autorizacion para realizar operaciones
    Dim intAut As Integer
    'Indice para control del menu
    Dim intJ As Integer
    Dim intDia As Integer
    'Variable que indica el máximo de opciones del menú
    'Menu dinámico 

    'Declarar variables para explorador
    Dim stmRuta As Stream
    ''' <summary>
    ''' An open FileStream keeps the file locked against writers in other programs. Closing a
    ''' BinaryReader also closes the stream it wraps.
    ''' </summary>
    Dim fs As FileStream
    Dim br As BinaryReader
    'Declarar 2 arreglos para saber que caracterez en B64 pertenecen a cada caracterez en alfabetico
    'Un arreglo numerico y otro carácter
    'variables para conversor de archivo a base 64
    Dim strVecB64 As String 'Reglon de 4 posiciones con 
    ''' <summary>
    ''' Base64 turns every 3 input bytes into 4 characters and pads the last group with "=", so an
    ''' n-byte file becomes 4 * ceiling(n / 3) characters. For example, a 10-byte file gives 16
    ''' characters and a 300,000-byte PDF gives 400,000.
    ''' </summary>
    Dim strB64 As String 'Variable donde se acumulara el archivo de pdf codificado
    Dim strSpa As String
    'Variable de retorno a la clase de cancelar 
    Dim strR As String
    'Unidad de medida
    Dim strUni As String
    'Variables para facturas de cliente y factura de proveedor exógena
    Dim strFolio As String

    Dim datFecFac As DateTime
    Dim bolExisteRegistro As Boolean

    'Variables para consulta del archivo excel
    Dim strDesc As String 'Descripcion
    'Unidad de medida sat
    Dim strUniSat As String
    'Clave de producto o servicio sat
    Dim strCveSat As String

    Dim strEmail As String
End Class
