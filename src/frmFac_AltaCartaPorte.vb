' Declares the controls of a Windows Forms form and the private fields that keep working values
' alive between the form's event handlers for the life of each form instance. Each control is
' declared Friend WithEvents, so any handler in the class that uses a Handles clause binds to
' whatever control instance the field currently holds. The fields are grouped as query-text and
' data-reader pairs, flags, counters, decimal totals and text values, and each starts at its
' type's default until some code assigns it. Imports apply to this file only, and SqlDataReader
' below resolves through System.Data.SqlClient.
#Region "****************IMPORTS******************"

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Web.Services
Imports System.ServiceModel

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly. Under WithEvents,
    ''' assigning a new control to the field unhooks the Handles-based handlers from the old
    ''' instance and hooks them to the new one, so replacing a control at run time keeps its
    ''' handlers.
    ''' </summary>
    Friend WithEvents txtPerSct_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPlaVeh_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtPlaVm_tra As System.Windows.Forms.Label
    Friend WithEvents txtConVeh_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPlaRem_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtSubTip_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These numbered TextBox and Label fields carry no meaning in their names. The only way to
    ''' tell them apart is the control properties and handler code that refer to them, so search for
    ''' a field's uses before renaming or removing it.
    ''' </summary>
    Friend WithEvents TextBox93 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox92 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox91 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox89 As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents Label91 As System.Windows.Forms.Label
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents TextBox79 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox80 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox81 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox82 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox83 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox84 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox85 As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox87 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox88 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents Label95 As System.Windows.Forms.Label
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox98 As System.Windows.Forms.TextBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents Label100 As System.Windows.Forms.Label
    Friend WithEvents TextBox99 As System.Windows.Forms.TextBox
    Friend WithEvents Label101 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox100 As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents TextBox103 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox104 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox105 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox106 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox107 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox109 As System.Windows.Forms.TextBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents TextBox110 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox111 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox112 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox113 As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents TextBox114 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox115 As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents TextBox116 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox117 As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents TextBox118 As System.Windows.Forms.TextBox
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox119 As System.Windows.Forms.TextBox
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents TextBox120 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox121 As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents TextBox122 As System.Windows.Forms.TextBox
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox123 As System.Windows.Forms.TextBox
    Friend WithEvents Label125 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each button's Click reaches code only through a Handles clause or an AddHandler that names
    ''' this field. Renaming the field without updating those clauses detaches the handler.
    ''' </summary>
    Friend WithEvents btnCan_tr As System.Windows.Forms.Button
    Friend WithEvents btnBor_tr As System.Windows.Forms.Button
    Friend WithEvents btnGra_tr As System.Windows.Forms.Button
    Friend WithEvents txtDescrp_Tr As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenuStrip appears only when a control's ContextMenuStrip property points to it or
    ''' its Show method is called. Its single menu item raises Click through the WithEvents field
    ''' declared after it.
    ''' </summary>
    Friend WithEvents CmnPlacas_Tr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A CheckBox raises CheckedChanged whenever Checked changes, whether the user clicks it or
    ''' code sets the property.
    ''' </summary>
    Friend WithEvents ChkRemolq_Tr As System.Windows.Forms.CheckBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents CmnPlacaRem_Tr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtPlaRemDes_Tr As System.Windows.Forms.TextBox
    Friend WithEvents txtPlaRemDes2_Tr As System.Windows.Forms.TextBox
    Friend WithEvents CmnPlacaRem2_Tr As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A PictureBox holds its Image by reference, so an image assigned here stays in use until it
    ''' is replaced or the form is disposed.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

#Region "Variables Globales"

    ''' <summary>
    ''' Each SqlDataReader kept as a field stays open across method calls until it is closed. While
    ''' it is open, its connection stays busy, and without multiple active result sets a second
    ''' command on that connection fails. The string beside it holds the matching command text.
    ''' </summary>
    Private darIns As SqlDataReader
    Private strIns As String

    ''' <summary>
    ''' The same string and reader pairing repeats for six numbered slots, so up to six readers can
    ''' be open at once, each tied to its own query text.
    ''' </summary>
    Private strCdx1 As String
    Private darCdx1 As SqlDataReader

    Private strCdx2 As String
    Private darCdx2 As SqlDataReader

    Private strCdx3 As String
    Private darCdx3 As SqlDataReader

    Private strCdx4 As String
    Private darCdx4 As SqlDataReader

    Private strCdx5 As String
    Private darCdx5 As SqlDataReader

    Private strCdx6 As String
    Private darCdx6 As SqlDataReader

    ''' <summary>
    ''' Integer fields start at 0 for each new form instance and keep whatever value they were last
    ''' given between handler calls.
    ''' </summary>
    Private intI As Integer
    Private intSec As Integer
    Private intCRI As Integer
    Private intUbi_ub As Integer

    Private intMatPel As Integer
    Private intMp As Integer

    Private strCve As String
    Private strDes As String
    Private strTipFig As String

    Private strUbi_ub As String
    Private strIdUbi_ub As String

    Private strCveIns As String
    Private strClaveIns As String

    ''' <summary>
    ''' These six flags line up one to one with the six numbered reader slots above, and each starts
    ''' as False.
    ''' </summary>
    Private bolNvoCdx1 As Boolean
    Private bolNvoCdx2 As Boolean
    Private bolNvoCdx3 As Boolean
    Private bolNvoCdx4 As Boolean
    Private bolNvoCdx5 As Boolean
    Private bolNvoCdx6 As Boolean

    ''' <summary>
    ''' Starts as False until some code sets it.
    ''' </summary>
    Private bolExisteIns As Boolean
    ''' <summary>
    ''' Declared without an As clause, so its type is Object. Whatever is assigned to it is stored
    ''' as is, and members used on it are resolved late, at run time.
    ''' </summary>
    Private Respuesta

    ''' <summary>
    ''' Decimal keeps base-ten fractions exact, so sums of amounts such as 0.1 plus 0.2 give exactly
    ''' 0.3 rather than a binary rounding of it. Each field starts at 0.
    ''' </summary>
    Private decPesBru As Decimal
    Private decPesNet As Decimal
    Private decTotPza As Decimal
    Private decCan As Decimal
    Private decDisRec As Decimal
    Private decTotCan As Decimal
    ''' <summary>
    ''' String fields start as Nothing. In Visual Basic, Nothing compares equal to an empty string
    ''' with =, but calling an instance member such as Length on it throws.
    ''' </summary>
    Private strNomIns As String

    Private strCveSat As String
    Private strUniSat As String
    Private strCveSatDes As String
    Private strUniSatDes As String
    Private strCtaPred As String
    Private strTiv As String
    Private strMatPel As String

    ''' <summary>
    ''' Starts as False for each form instance.
    ''' </summary>
    Private bolPos As Boolean

    ''' <summary>
    ''' These three decimals, like the three below, start at 0 and hold values between handler
    ''' calls.
    ''' </summary>
    Private decPco As Decimal
    Private decUni As Decimal
    Private decTca As Decimal

    ''' <summary>
    ''' Three numbered decimal slots, each starting at 0.
    ''' </summary>
    Private decCms1 As Decimal
    Private decCms2 As Decimal
    Private decCms3 As Decimal

#End Region

    ''' <summary>
    ''' Declared outside the region above but with the same lifetime: one value per form instance,
    ''' Nothing until assigned.
    ''' </summary>
    Private numpersct As String
    Private permsct As String
    Private permsctdes As String
    'Variable global usada para inhabilitar la opcion de modificar de la clase datagridtextboxcolumn

    Private orCount As Integer


End Class
