Imports System.Data.SqlClient
Imports System.Xml
Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The container is held for the designer; disposing it also disposes every component that was
    ''' added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents lblMsgBDCxc As System.Windows.Forms.Label
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' The same MappingName rule applies to this second set of column styles.
    ''' </summary>
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents AltaDeClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuConBcoSatEmi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarBancosSatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuConBcoSatRec As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaRfcBancoSatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaRfcBancoSatToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBan As System.Windows.Forms.TextBox
    Friend WithEvents cmsConBancos As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuConBancos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCalTca As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CalcularTipoDeCambioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuCalcDls As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CalcularSaldoEnDólaresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents chkNo As System.Windows.Forms.CheckBox
    Friend WithEvents chkTca As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMetodo2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The ToolStripButtons below raise their own Click events, independently of the ToolBarButton
    ''' declared above.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarXmlToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarPdfToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox


#Region "Conexiones a BDs"
#End Region

#Region "Clases a instanciar"
    
#End Region

#Region "DataAdapter, DataSet y Command a ocupar"

    Private strCdx As String            '<---Catálogo de codexa

    Dim strCdxR As String            '<---Catálogo de codexa

    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until it is closed. This field outlives the method
    ''' that fills it, so it can still hold an open reader when another method reuses the same
    ''' connection.
    ''' </summary>
    Private darOpe As SqlDataReader        '<---Cdx_Ope_Denominaciones
    Private strOpe As String               '<---Cdx_Ope_Denominaciones

    Private darPag As SqlDataReader        '<---fac_pagos
    Private strPag As String               '<---fac_pagos

    Private darZon As SqlDataReader        '<---Zonas
    Private strZon As String               '<---Zonas

    Dim strCdx2 As String            '<---reutilizacion Catálogo de codexa

    Dim darCxc As SqlDataReader       '<---reutilizacion Catálogo de codexa
    Dim strcxc As String              '<---reutilizacion Catálogo de codexa

    Private darTipPol As SqlDataReader        '<---Tipos de polizas
    Private strTipPol As String               '<---Tipos de polizas

    Private darBan As SqlDataReader        '<---Bancos
    Private strBan As String               '<---Bancos

    Private darCnt As SqlDataReader         '<---Folio de la descripción de poliza 

    Dim strCiu As String             '<---Catálogo de ciudades
    Dim darCiu As SqlDataReader      '<---Catálogo de ciudades

    Dim darClientes As SqlDataReader      '<---Catálogo de clientes
    Dim strClientes As String             '<---Catálogo de clientes

    Private darBanSat As SqlDataReader        '<---Bancos sat
    Private strBanSat As String               '<---Bancos sat

    Dim darSum As SqlDataReader        '<---Sumario
    Dim strSum As String               '<---Sumario

    Private DarDatos As SqlDataReader        '<---Catalogo Empresas con Salatii
    Private strDatos As String               '<---Catalogo Empresas con Salatii

    Private strPol As String               '<---Tipos de polizas

    Private strCli As String               '<---Clientes
    Private darCli As SqlDataReader        '<---Clientes

    Private strFol As String               '<---Folio
    Private darFol As SqlDataReader        '<---Folio

    Private strFac As String               '<---Facturas
    Private darFac As SqlDataReader        '<---Facturas

    Dim strFolio As String                  '<---Folio siguiente de un documento 
    Dim intFolio As Integer                 '<---Folio siguiente de un documento 

    Dim darDoc As SqlDataReader             '<---Usada en el catalogo de facturas
    Private strDoc As String                '<---Usada en el catalogo de facturas

    Dim darParametros As SqlDataReader                 '<---Catálogo Parámetros de los proveedores
    Private strParametros As String                    '<---Catálogo Parámetros de los proveedores

#End Region

#Region "Declaraciones"
    ''' <summary>
    ''' String fields here start as Nothing, not as an empty string. Concatenation and the =
    ''' operator treat Nothing as empty, but calling a member such as Length or Trim on it throws.
    ''' </summary>
    Dim certificadoSello As String
    Dim claveCertSello As String
    Dim xsltCadenaoriginal As String
    Dim esquemaCFDv3 As String
    Dim CertificadoPac As String
    Dim ClaveCertPac As String

    Dim cfdiBase As String
    Dim strPF As String
    Dim strSer As String

    Dim bolExisteCli As Boolean                        '<---Bandera cliente
    Dim bolExisteFol As Boolean                        '<---Bandera folio
    Dim bolNvoCdx As Boolean                           '<---Bandera que indica si es un nuevo registro
    Dim bolExisteFac As Boolean                        '<---Bandera Factura 
    Dim bolInter As Boolean                            '<---Bandera indicar que no se pase por resources
    Dim bolErrorPol As Boolean                         '<---Bandera indicar que no se pase por resources


    ''' <summary>
    ''' These counters are form fields, not locals. A method that loops with one and calls another
    ''' method that loops with the same field shares its value, and the inner loop changes where the
    ''' outer one continues.
    ''' </summary>
    Dim intCRI As Integer                              '<---Registro a buscar en el grid
    Dim intI As Integer                                '<---Contador 
    Dim intJ As Integer                                '<---Contador 
    Dim strCliFac As String                            '<---Obtener el cliente de la factura
    Dim strUuidFac As String                           '<---Obtener el Uuid de la factura
    Dim strMonFac As String                            '<---Obtener la moneda de la factura
    Dim strMetPagFac As String                         '<---Obtener el método de la factura
    Dim decTcaFac As Decimal                           '<---Obtener el TcaFac de la factura
    ''' <summary>
    ''' Decimal keeps amounts in base ten, so values such as 0.10 are stored exactly and sums of
    ''' money pick up no binary rounding error. Every Decimal field starts at 0. Arithmetic that
    ''' exceeds about 7.9 × 10^28 throws OverflowException instead of wrapping.
    ''' </summary>
    Dim decTot As Decimal                              '<---Obtener el total del Pago
    Dim decSub As Decimal                              '<---Obtener el subtotal del Pago
    Dim decIva As Decimal                              '<---Obtener el total del Pago
    Dim decImp As Decimal                              '<---Variable con la misma función de decImpP
    Dim decAnt As Decimal                              '<---Variable para obtener el SalAnt
    ''' <summary>
    ''' Being an accumulator on the form, it carries the previous total into the next calculation
    ''' unless it is set back to 0 first. For example, a total of 500 followed by a new payment of
    ''' 300 gives 800, not 300.
    ''' </summary>
    Dim decTotPag As Decimal                           '<---Acumula el total del Pago
    Dim decTca As Decimal                              '<---Variable para obtener el tca acumulado en el grid
    Dim decSalAnt As Decimal                           '<---Variable para obtener el salant del grid

    Private strDocXml As String            '<---Variable que almacena el nombre y extensión del archivo xml
    Dim strFechaG As String                  '<---Fecha a guardar en el catalogo
    Dim strMon As String                    '<---Clave de moneda a generar en el ComboBox de moneda
    Dim strFechaPagG As String               '<---Fecha del Pago a guardar en el catalogo
    Dim strTipCadPag As String             '<---Variable que almacena la clave del tipo de cadena del pago
    Dim strNumPar As String                  '<---Número de parcialidad
    Private strEmail1 As String                    '<---Dirección e-mail del cliente
    Private strEmail2 As String                    '<---Dirección e-mail gral
    Private strEmail As String                    '<---Dirección e-mail
    Private strEmailTemp As String                '<---Variable temporal de Email 
    Private strEmailTempCC As String            '<---Variable temporal de EmailCC
    Private strPath1 As String                   '<---Dirección de la carpeta del cliente de los archivos xml y pdf
    Private strPath2 As String                   '<---Dirección de la carpeta de la Suc/eje del cliente de los archivos xml y pdf
    Private strEmailX As String                  '<---Para validar direcciones de correo
    Private strMensaje As String                 '<---Para el e-mail
    Private strAsunto As String                   '<---Para el e-mail
    Private strCveCiu As String                             '<---Plaza del sucursal
    Private strFechaPag As String                         '<---Para obtener la fecha del pago
    Private intSsl As Integer
    Private bolSsl As Boolean

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    ''' <summary>
    ''' A FileStream holds an operating-system file handle until it is closed or disposed. While it
    ''' is open, other attempts to open the same file can fail, depending on the share mode it was
    ''' opened with.
    ''' </summary>
    Dim fs As System.IO.FileStream
    ''' <summary>
    ''' Closing the BinaryReader also closes the stream it wraps, unless it was created with
    ''' leaveOpen set to True.
    ''' </summary>
    Dim br As System.IO.BinaryReader

    Dim decImpFac As Decimal                            '<---Para obtener el importe de la parcialidad
    Dim decImpPag As Decimal                            '<---Para obtener el pago de la parcialidad
    Dim intNumPar As Integer                            '<---Para obtener el num de parcialidad
    Dim intFac As Integer                               '<---Para obtener el importe de la parcialidad
    Dim intForPag As Integer                            '<---Para obtener elc condición de pago a cz
    Dim intDias As Integer                              '<---Para obtener el plazo
    Dim intReg As Integer                               '<---Para almacenar los registros totales del grid
    Dim strRfcPag As String                             '<---Para obtener el cliente


    Private strDocXmlAnt As String
    Private strDocPdf As String                     '<---Para obtener el nombre del archivo pdf

    Private strTipSis As String                         '<---Para obtener el tipo de proveedor
    Dim strIvaZon As String                           '<---Para obtener el IVA

    Private strDesCta2 As String                     '<---Para obtener la descripción de la cuenta 2
    Private strCta2 As String                              '<---Para obtener la cuenta 2

    Dim strRfcEmi As String                              '<---Para obtener el rfc del banco emisor
    Dim strBcoEmi As String                             '<---Para obtener el banco emisor
    Dim strCtaEmi As String                             '<---Para obtener la cuenta emisor
    Dim strRfcRec As String                               '<---Para obtener el rfc del banco receptor
    Dim strBcoRec As String                               '<---Para obtener el banco receptor
    Dim strCtaRec As String                               '<---Para obtener la cuenta receptor
    Dim strFue As String                                      '<---Almacena la fuente donde se llamo a frmFac_ImpReportes
    Dim strDes As String                                      '<---Para combo de status de factura


    Dim strArchX As String                         '<---Para el path del timbrado y formato
    Dim strPathCfdCom As String
    Dim strBco As String                              '<---Para el nombre del banco
    Dim strNumFac As String
    Dim strCveCli As String
    Dim strCliRfc As String                 '<---Rfc del cliente
    Dim staCnx As String                '<--- Ayuda a consultar el estatus de la cadena de conexion(cnnBD)

    Dim strPrm As String                    '<---Parámetros de la seguridad
    Dim strClaveCnt As String               '<---Clave de Contabilidad


    Dim strCtaCli As String                 '<---CDX_CLI - Clave de la Cta. Contable del Cliente
    Dim strCtaContab As String              '<---CNT_DOC_CDX - Clave contable
    Dim staCnxCxc As String                             '<---Estatus del método condxistcnx para Cxc

    Dim bolExisteRegistro As Boolean                    '<---Verificar si existe un registro en la BD
    Dim bolExisteBan As Boolean                         '<---Bandera para verificar si existe un banco en la BD
    Dim bolNuevoCdx As Boolean                          '<---Bandera que indica si es un nuevo registro
    Dim bolExisteDoc As Boolean                         '<---Bandera que indica si existe un documento
    Dim bolExisteTipPol As Boolean                      '<---Bandera que indica si existe un tipo de poliza
    Dim bolExisteZon As Boolean                         '<---Bandera de existe zona
    ''' <summary>
    ''' These totals are form fields and start at 0. They keep their amounts between calls until
    ''' they are set back to 0.
    ''' </summary>
    Dim decDeb As Decimal                              '<---Variable para acumular el débito
    Dim decHab As Decimal                              '<---Variable para acumular el haber
    Dim decDif As Decimal                              '<---Variable para acumular el haber
    Dim decTotDoc As Decimal                            '<---Variable para acumular los totales del pedido
    Dim decPivaX As Decimal                            '<---Variable para acumular el porcentaje del iva como variable publica
    Dim decIvaX As Decimal                               '<---Variable para obtener el iva como variable publica
    Dim decIvaPol As Decimal                            '<---IVA de la póliza afectada
    Dim decImpX As Decimal                              '<---Importe del ingreso pagado


    Dim decImpDlls As Decimal       '<---Variable para acumular el importe en dolares

    Dim strCtaIva As String                             '<---Cuenta de IVA de Exigible
    Dim strNomIva As String                             '<---Cuenta de IVA de acreditable
    Dim strCon As String                                '<---Concepto
    Dim strRef As String                             '<---Referencia
    Dim strNom As String                                '<---Nombre de la cuenta
    Dim strCta As String                                '<---Clave de la Cuenta
    Dim strNomCli As String                             '<---Nombre del cliente
    Dim strCtaComp As String            '<---Cta. Complementaria
    Dim strClave As String                              '<---Variable para obtener la clave de las polizas
    Dim strPolX As String                                '<---Variable que contiene la póliza a generar
    Dim strAnoDoc As String                             '<---Año del documento
    Dim strDescContab As String                             '<---Descripcion contable
    Dim strDescComp As String                             '<---Descripcion complementaria
    Dim strClavePol As String       '<---Clave de la póliza
    Dim strMesAnt As String         '<---Mes anterior


    ''' <summary>
    ''' Until it is assigned, a DateTime field holds DateTime.MinValue (1 January of year 1), not
    ''' the current date. Its Year reads 1.
    ''' </summary>
    Dim datAnoDoc As DateTime                           '<---Año del documento

    Dim decDebe As Decimal                              '<---Para totalizar el grid de conceptos
    Dim decHaber As Decimal                            '<---Para totalizar el grid de conceptos

    Dim decTc As Decimal                                '<---Variable para obtener el TC


    Dim decPago As Decimal                      '<---Variable para obtener el TC
    Dim decNotCre As Decimal           '<---Notas de crédito
    Dim decIvaNot As Decimal          '<---IVA de Notas de crédito
    Dim decCar As Decimal               '<---Cargo
    Dim decAbo As Decimal               '<---Abono
    Dim decPagDls As Decimal            '<---Pago en dolares
    Dim decTem As Decimal               '<---Temporal


    Dim strMetPag As String             '<---Variable para el método de pago
    Dim strNalExt As String             '<---Para determinar si es nacional o extranjero
    Dim strDescPol As String            '<---Para almacenar la descripción de la póliza
    Dim strFechaG2 As String
    Dim strCliX As String
    Private strFolioCnt As String        '<---Folio
    Dim strIncFolioCnt As String         '<---Folio
    Dim intFolioCnt As Integer                    '<---Folio
    Dim intFacBD As Integer   '<---Obtener el Numfac a guardar
    Dim strMsgTim As String               '<---Variable para mensaje de timbrado
    Dim strMsgError As String               '<---Variable para mensaje de timbrado

    Dim strCveBan As String
    Dim strEmaGrl As String
    Dim strEmaZon As String
    Private strZona As String
    Private strTipMon As String
    Dim strMonPag As String
    'Contabilidad de Iva
    Dim strCveCli3 As String
    Dim strCtaContab3 As String
    Dim strDescContab3 As String
    Dim strCtaComp3 As String
    Dim strDescComp3 As String

    Dim strPdf As String
    Dim strPathPdf As String
    Dim strRfc As String
    Dim strFacx As String
    Dim staBan As String
    Dim decPag As Decimal  '<---Variable para obtener el TC
    Dim decTotDls As Decimal  '<---Variable para totalizar el total del pago en dls
    Dim decTotDlsCli As Decimal  '<---Variable para totalizar el total de la factura en dls del cliente

    ''' <summary>
    ''' A stream kept in this field holds its file open until it is closed or disposed.
    ''' </summary>
    Dim stmRuta As System.IO.Stream                 '<---Para buscar el logotipo


    '<---Declaración de variables
    Dim decImpP As Decimal
    Dim decImpR As Decimal      '<---Variable con la misma función de decImp
    ''' <summary>
    ''' The converted values below are form fields too, so each one keeps the result from the
    ''' previous invoice row until it is recalculated.
    ''' </summary>
    Dim decTcaFacV As Decimal      '<---Variable convertida de decTcaFac de la factura actual
    Dim decPagV As Decimal      '<---Variable que almacena el pago del grid convertido
    Dim decImpV As Decimal      '<---Variable que almacena el importe del grid convertido
    Dim decDifV As Decimal      '<---Variable que almacena la diferencia convertida

    Dim decPagT As Decimal      '<---Variable para almacenar el pago temporal en pesos actual

    Dim decPagoEnDls As Decimal '<---Variable que almacena el pago en dls

    '<---Variables de las conexiones
    Dim bolCnxBDCntAnt1 As Boolean                      '<---Bandera que se pone en true para validar la conexion cnnBDCntAnt
    Dim bolCnxBDCntAnt2 As Boolean                      '<---Bandera que se pone en true para validar la conexion cnnBDCntAnt
    Dim bolCnxBDOpeAnt As Boolean                     '<---Bandera que se pone en true para validar la conexion cnnBDCntAnte
    Dim bolCnxBDOpeAnt2 As Boolean                      '<---Bandera que se pone en true para validar la conexion cnnBDCntAnte

    Dim bolCnxBDCxc As Boolean
    Dim strcnnBDCnt1 As String
    Dim strcnnBDCnt2 As String
    Dim strBDCnt1 As String
    Dim strBDCnt2 As String

    Dim strcnnBDOpeAnt As String
    Dim strcnnBDOpeAnt2 As String
    Dim strBDOpeAnt As String
    Dim strBDOpeAnt2 As String
    Dim strPagMon As String
    Dim strNumBcoSat As String
    Dim intAno As Integer
    Dim intXX As Integer           '<--- manejo de ciclos genericos
    Dim intRegFis As Integer  '<--- Indica si el emisor es 0 Sat o 1 Proveedor
    Dim intStatus As Integer    '<---Status inicial de la factura


    '<---Para totalizar la factura
    Dim decPagTem As Decimal      '<---Variable para almacenar temporalmente el pago
    Dim decNotTem As Decimal      '<---Variable para almacenar temporalmente las notas de crédito
    Dim decIvaTem As Decimal  '<---Variable para almacenar temporalmente el iva
    Dim decTcaTem As Decimal      '<---Variable para almacenar temporalmente el Tca
    Dim decTcaFacOri As Decimal      '<---Variable para almacenar temporalmente el Tca

    Dim decTempo As Decimal                             '<---Para obtener el Pago Original
    Dim decPagOri As Decimal                            '<---Para obtener el Pago
    Dim decAplIva As Decimal                            '<---Aplicación de IVA
    Dim decPagoX As Decimal                             '<---Almacena el pago que se asigna a la tabla temporal
    Dim decTcaPag As Decimal                            '<---Almacena el Tca que se asigna a la tabla temporal

    ''' <summary>
    ''' The pairs ending in 2 are separate fields from the ones without that ending. Updating one
    ''' does not change the other.
    ''' </summary>
    Dim decImpPagA As Decimal                           '<---Para obtener el Pago
    Dim decImpPagA2 As Decimal                       '<---Para obtener el Pago en tablas temporales
    Dim decNotCreA As Decimal     '<---Para asignar el importe de notas de crédito
    Dim decNotCreA2 As Decimal      '<---Para asignar el importe de notas de crédito a tabla auxiliar
    Dim decIvaNotA As Decimal     '<---Para asignar el importe del iva de notas de crédito
    Dim decIvaNotA2 As Decimal    '<---Para asignar el importe del iva de notas de crédito

    Dim decRetIva As Decimal                            '<---Para obtener la retención
    Dim decPorIva As Decimal                            '<---Para obtener el % de retención
    Dim decIva0 As Decimal                              '<---Iva 0
    Dim decIva8 As Decimal                              '<---Iva 8
    Dim decIva16 As Decimal                             '<---Iva 16
    Dim decSub0 As Decimal                              '<---Sub0
    Dim decSub8 As Decimal                              '<---Sub8
    Dim decSub16 As Decimal                             '<---Sub16

    Dim decBasDr As Decimal
    Dim decImpDr As Decimal
    Dim decBas As Decimal
    Dim decTas As Decimal
    Dim decPagIva As Decimal
    'Los datos del proveedor
    Dim strcnnBDCnt As String
    Dim strcnnBDCxc As String
    Dim strBDCnt As String
    Dim strBDCxc As String
    Dim strTipFac As String
    Dim strNomEmpXml As String   '<---Guarda el nombre de la empresa que se sacará del xml
    Dim strNombreEmpresa As String     '<---String para obtener el nombre de la empresa

    Dim strNomEmpA As String
    Dim strLinea As String
    Dim strTxt As String
    Dim intTim As Integer
    Dim strTim As String
    Dim strVecTim As String
#End Region

End Class
