' Declares the fields of one part of a Windows Forms form: the controls it holds (check boxes,
' radio buttons, text boxes from several control classes, labels, context menus with their items,
' an error provider, an image list and a picture box) and the private working state shared by its
' other code. The Imports line lets SqlDataReader be named without its namespace in the fields
' below. That state groups into SQL Server data readers, most paired with a string of the same
' suffix, Boolean flags named after those suffixes, integer counters, four Iva decimals and
' file-reading helpers. Every field starts as Nothing, False or zero, so code that reads one must
' assign it first.
Imports System.Data.SqlClient
Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses, and
    ''' assigning a new control to a field moves those handlers to it; Friend opens the fields to
    ''' other code in the same assembly.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' These boxes come from control libraries outside System.Windows.Forms, so their members and
    ''' input rules are defined there, not by TextBox.
    ''' </summary>
    Friend WithEvents txtTca As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtAlmVta As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents txtTabIva As ControlTextBoxEntero.clase_TextBoxEntero
    Friend WithEvents lblAlmVta As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    ''' <summary>
    ''' Context menus and items come in groups: cmnuAlmVta with mnuConAlmVta, cmnuIva with
    ''' mnuConIva, cmnTipPol with cmnuConTipPol, and later cmnuCli with mncCli and mnuAltCli, and
    ''' cmnuIns with mnuConIns and mnuAltIns.
    ''' </summary>
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAlmVta As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlmVta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtAdu As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents chkAutIva As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutTca As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutMon As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutPco As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhFac As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkIntCnt As System.Windows.Forms.CheckBox
    Friend WithEvents txtTp As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An ErrorProvider shows an icon and message beside whichever control is passed to its
    ''' SetError method.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmnTipPol As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuConTipPol As System.Windows.Forms.MenuItem
    Friend WithEvents lblTipPol As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents chkPed As System.Windows.Forms.CheckBox
    Friend WithEvents chkForCve As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' An ImageList hands images to other controls by index or key.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents cmbPre As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAutTipPre As System.Windows.Forms.CheckBox
    Friend WithEvents chkInsZro As System.Windows.Forms.CheckBox
    Friend WithEvents chkFacZro As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLugExp As ControlTextBoxString.clase_TextBoxString
    ''' <summary>
    ''' Despite its prefix, decInteres is a control of the same type as txtInteres, not a Decimal
    ''' value.
    ''' </summary>
    Friend WithEvents decInteres As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtInteres As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents chkBorPol As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhExi As System.Windows.Forms.CheckBox
    Friend WithEvents chkExhPre As System.Windows.Forms.CheckBox
    Friend WithEvents chkModTxt As System.Windows.Forms.CheckBox
    Friend WithEvents txtImpNot As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkExhNot As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mncCli As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCli As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents txtCli As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtForFac As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As PictureBox

#Region "Variables para las conexiones y comandos de datos"

    ''' <summary>
    ''' Class-level Dim fields are Private. A SqlDataReader keeps its connection busy until closed,
    ''' so another command on that connection cannot run while one is open unless multiple active
    ''' result sets are enabled.
    ''' </summary>
    Dim darOpe As SqlDataReader
    Dim strNvaTab As String


    Dim darFol As SqlDataReader
    Dim strFol As String

    ''' <summary>
    ''' Unlike its neighbours, darCnt has no string field paired with it.
    ''' </summary>
    Dim darCnt As SqlDataReader


    Dim darPrv As SqlDataReader
    Dim strPrv As String

    Dim darAlm As SqlDataReader
    Dim strAlm As String

    Dim darAge As SqlDataReader
    Dim strAge As String

    Dim darIva As SqlDataReader
    Dim strIva As String

    Dim darTipPol As SqlDataReader
    Dim strTipPol As String

    Dim darCli As SqlDataReader
    Dim strCli As String

    Dim darIns As SqlDataReader
    Dim strIns As String
    Dim strPrm As String

    Dim strDatos As String

    Dim strArchivo As String
    Dim strPF As String
    Dim intColor As Integer

    Dim strTip As String
    Dim strVecRep As String
    Dim strVecSup As String
    Dim strPsw As String
    Dim decIva As Decimal
    Dim strCon As String
    Dim strDep As String
    Dim strDes As String
    Dim strAlmacen As String
    Dim strClaveIns As String
    Dim staCnxCxc As String
    Dim strMsg As String
    Dim strVecSeg As String
    Dim strDum As String
    Dim decUsoher As Decimal
    Dim decInd As Decimal

#End Region

#Region "Variables para registrar las cuentas de trabajo en las booleanas"
    ''' <summary>
    ''' These flags share suffixes with the readers above; all start False, so any step that tests
    ''' one relies on an earlier step having set it.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim bolExisteAlm As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteTipPol As Boolean
    Dim bolExisteCli As Boolean
    Dim bolExisteIns As Boolean
    Dim bolExisteAge As Boolean
    Dim bolExistePrv As Boolean

    ''' <summary>
    ''' As fields rather than locals, these counters keep their values between calls and are shared
    ''' by every method that uses them, so a loop calling another method that also uses one would
    ''' see it changed.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim intFor As Integer
    Dim intTip As Integer
    Dim intK As Integer
    'Para labels
    Dim strLbl As String

    Dim staCnx As String

    Dim decIva0 As Decimal
    Dim decIva1 As Decimal
    Dim decIva2 As Decimal
    Dim decIva3 As Decimal

    ''' <summary>
    ''' Typed Object, this field accepts any value, and member calls through it bind at run time.
    ''' </summary>
    Dim Respuesta As Object

    ''' <summary>
    ''' A Stream kept in a field stays referenced after the method that opened it returns, so it
    ''' needs Close or Dispose once reading ends.
    ''' </summary>
    Dim stmRuta As System.IO.Stream
    Dim strArch As String
    Dim strArch1 As String
    Dim strLinea As String
    Dim strCve As String
    Dim strNom As String
    Dim strNom2 As String
    Dim strVersion As String
#End Region

End Class
