' Declares the private state of a Windows form that uses ADO.NET SqlClient readers, Crystal
' Reports types and file streams. Most reader fields come in pairs with a String field of the same
' suffix, such as darOpe and strOpe. Every field lives on the form instance, so any method of this
' partial class sees whatever value the previous call left until it is overwritten. Unassigned
' fields keep their language defaults: zero for numbers, False for Booleans and Nothing for
' strings and objects.
Imports System.IO
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.IO.Stream

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer

#End Region

    ''' <summary>
    ''' An open SqlDataReader held in a field keeps its connection busy, so unless the connection
    ''' allows multiple active result sets, another reader cannot run on it until this one is
    ''' closed.
    ''' </summary>
    Private darFactura As SqlDataReader
    Private strFacturaX As String


    Private strFec As String

    Private darOpe As SqlDataReader
    Private strOpe As String

    Private darIns As SqlDataReader
    Private strIns As String

    Private darPag As SqlDataReader
    Private strPag As String

    Private strSum As String


    Private strCdx As String
    Private darCdx As SqlDataReader

    Private strCxc As String
    Private darCxc As SqlDataReader

    Private strCdxIns As String
    Private darCdxIns As SqlDataReader

    Private darAlm As SqlDataReader
    Private strAlm As String


    Private strDoc As String
    Private darDoc As SqlDataReader

    Private darCompras As SqlDataReader
    Private strCompras As String

    Private darCiudades As SqlDataReader
    Private strCiudades As String
    Private strDatos As String

    Private darIva As SqlDataReader
    Private strIva As String

    Private darPorIva As SqlDataReader
    Private strPorIva As String

    Private darProveedores As SqlDataReader
    Private strProveedores As String

    Private darZon As SqlDataReader
    Private strZon As String

    Private darSel As SqlDataReader
    Private strSel As String


    Private darGpo As SqlDataReader
    Private strGpo As String

    Private darCnt As SqlDataReader

    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolPagos As Boolean
    Private bolExisteRegistro As Boolean
    Private bolFacAnoAnt As Boolean
    Private bolError As Boolean
    ''' <summary>
    ''' In Visual Basic one As clause applies to every name in the list, so all five are Boolean and
    ''' start as False.
    ''' </summary>
    Private bolExisteAlm, bolExisteIva, bolExistePrv, bolExisteIns, bolExisteCiu As Boolean

    Private bolInter As Boolean
    Private bolSsl As Boolean


    Private decPorcIva As Decimal
    Private decTotRetIsr As Decimal
    Private decTotRetIva As Decimal

    Private intMensaje As Integer
    ''' <summary>
    ''' Typed As Object, so it accepts any value and member access on it is late-bound, resolved at
    ''' run time.
    ''' </summary>
    Private Respuesta As Object
    Private intI, intReg, intDoc, intMes As Integer

    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String

    Private strClave As String
    Private strClaveIns As String
    Private strPol As String


    ''' <summary>
    ''' All ten names share the Decimal type and start at zero, so a total read before assignment
    ''' yields 0 rather than an error.
    ''' </summary>
    Private decIva, decPiv, decTca, decCan, decUni, decExt, decTotSub, decTotIva, decTotTot, decCto As Decimal
    Private strTabIva, strTiv As String
    Private decPorIva As Decimal
    Private decTem, decSub As Decimal

    Private DecTipCam As Decimal

    Private decTotal As Decimal

    ''' <summary>
    ''' Both start as Nothing; reading a column through either before a row is assigned throws a
    ''' NullReferenceException.
    ''' </summary>
    Private dr1, dr2 As DataRow

    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFiltro As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strFactura As String
    Private strEdo As String
    Private strFechaG, strFechaG2, strFechaG3, strFechaG4 As String

    Private strPedImp, strFecImp, strAduImp As String
    Private strCadOri As String
    Private strSelDig As String
    Private strFecDoc As String
    Private strNumCer As String
    Private strNumApr As String
    Private strAnoApr As String
    Private staCnx As String

    Private strHoj As String
    Private strOrd As String
    Private strAge As String
    Private strCC As String

    Private strSerie As String

    Private strEmaGrl As String  'Para los que no les mandarán el correo de zona
    Private strEmaZon As String  'para los que les mandarán tambien el correo

    Private strCveZon As String 'Clave de la zona del cliente
    Private strCveCiu As String ' Clave de la Ciudad del cliente

    Private strCiuA As String 'Ciudad de la aduana
    Private strEdoA As String ' Estado de la Aduana
    Private strPaiA As String 'Pais de la aduana

    Private decImp As Decimal
    ''' <summary>
    ''' Date is a value type, so unassigned these hold the default Date value rather than Nothing.
    ''' </summary>
    Private datFecha1, datFecha2 As Date
    Private strPath1 As String
    Private strPath2 As String

    Private intSsl As Integer
    Private strEmail, strEmail1, strEmail2, strEmailX As String
    Private strPdf1, strPdf2 As String
    Private strMarcaAgua As String
    Private strPF, strPdf As String
    Private strPrm As String
    Private strRegFis, strForPag, strMetPag, strCtaPag, strNumSuc As String
    Private strStaRem, strStaPagRem, strFacPagRem As String
    Private datFecPagRem As Date
    Private decSubTot As Decimal
    Private strTipCmb As String
    Private strDes As String

    Private intTipCmb As Integer
    Private intC As Integer
    Private intAut As Integer
    Private intJ As Integer


    ''' <summary>
    ''' Kept as a field, this stream stays open across method calls until it is closed or disposed
    ''' explicitly.
    ''' </summary>
    Private stmRuta As Stream

    Private strMsgTim As String

    Private CertificadoPac As String
    Private ClaveCertPac As String
    Private certificadoSello As String
    Private claveCertSello As String
    Private bolTimbrar As Boolean

    Private cfdiBase, archxml, xsltCadenaoriginal As String
    Private esquemaCFDv3 As String
    Private strDocXml As String
    ''' <summary>
    ''' Both remain open between calls until closed; closing a BinaryReader built with its default
    ''' constructor also closes the stream it wraps.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    Private strFecTktG, strMulTkt As String
    Private strcnnBDOpeAnt, strcnnBDOpeAnt2 As String
    Private strTipRel, strFac, strBDOpeAnt, strBDOpeAnt2, strUuid As String
    Private strMsgLog As String
    ''' <summary>
    ''' All three counters start at zero and keep their last value between calls on the same form
    ''' instance.
    ''' </summary>
    Private intFacRel, intFac, intFacBD As Integer
    Private intAno As Integer
    ''' <summary>
    ''' All three flags start False, so a check made before they are set reads as the negative case.
    ''' </summary>
    Private bolExisteFac, bolCnxBDOpeAnt, bolCnxBDOpeAnt2 As Boolean

End Class
