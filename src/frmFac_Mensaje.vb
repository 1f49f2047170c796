' Edits the three message parameters stored in the OpePrm row with key 0001, and shows whether the
' accounting database can be reached. On load, the row is read into modMensaje, modRevAut and
' modMensaje2, which are copied into the text boxes. The accounting connection is then tested to
' set the status label and modStaCnx. Saving copies the trimmed box contents back to those module
' variables, runs a parameterized UPDATE through Actualiza_datos, calls Registra_seguridad and
' closes the form. Each database routine opens its connection and closes it in a Finally block, so
' no connection stays open between calls.
Option Explicit On
Imports System.Data.SqlClient


Public Class frmFac_Mensaje

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDCnt As New SqlClient.SqlConnection
    Private dapOpe As New SqlClient.SqlDataAdapter
    Private darOpe As SqlClient.SqlDataReader
    Private cmdOpe As New SqlClient.SqlCommand
    Private dapCnt As New SqlClient.SqlDataAdapter
    Private darCnt As SqlClient.SqlDataReader
    Private cmdCnt As New SqlClient.SqlCommand
    Private dapAlm As New SqlClient.SqlDataAdapter
    Private cmdAlm As New SqlClient.SqlCommand
    Private darAlm As SqlClient.SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String
    Private cmdIva As New SqlClient.SqlCommand
    Private darIva As SqlClient.SqlDataReader
    Private dasIva As New DataSet
    Private dapIva As New SqlClient.SqlDataAdapter
    Private strIva As String
    Private dapTipPol As New SqlClient.SqlDataAdapter
    Private cmdTipPol As New SqlClient.SqlCommand
    Private darTipPol As SqlClient.SqlDataReader
    Private dasTipPol As New DataSet

    Private strTipPol As String
    Private strPrm As String
    Private cmdDatos As New SqlClient.SqlCommand
    Private strDatos As String
    Private intColor As Integer
    Private strTip As String
    Private strVecRep As String
    Private strVecSup As String
    Private decIva As Decimal
    Private strCon As String
    Private strDep As String
    Private strDes As String
    Private strAlmacen As String
    Private decUsoher As Decimal
    Private decInd As Decimal
    Private strClave As String = "0001"
    Private strClaveCnt As String = "0001"
    Private bolExisteRegistro, bolExisteAlm, bolExisteIva, bolExisteTipPol As Boolean
    Private intI, intJ As Integer
    Private strLbl As String  'Cadena que guarda estatus de conexión a BD
    ''' <summary>
    ''' Holds "1" when the accounting connection test succeeds and "0" when it fails or is switched
    ''' off by modVecFac; Conexion_a_Contabilidad copies it to modStaCnx.
    ''' </summary>
    Private staCnx As String   'Estatus de la conexión

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

#End Region

#Region "Form - Load, Resize"

    ''' <summary>
    ''' Leer_Parametros must run before Exhibe_parametros, or the boxes would show whatever the
    ''' module variables held before. The first logo is replaced by the claseLogoSierra one when
    ''' that load works. Failures loading that logo or the icon are ignored, which leaves the
    ''' earlier image and the default icon.
    ''' </summary>
    Private Sub frmFac_Mensaje_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        intColor = 0
        Leer_Parametros()
        Exhibe_parametros()
        Conexion_a_Contabilidad()

        Dim frmLogo As claseLogoSierra
        Dim claResize As New claseResizeForm
        claResize.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        frmLogo = New claseLogoSierra
        frmLogo.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = frmLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmLogo.clase_icon
        Catch ex As Exception
        End Try
        Me.txtMensaje.Focus()
    End Sub


#End Region

#Region "Subrutinas"
    ''' <summary>
    ''' Reads the first row matching key 0001 into the module variables. bolExisteRegistro becomes
    ''' True only when a row was actually read. When no row matches, the variables keep their
    ''' previous values.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then
                    ' Each column has its own Try, so a NULL or failing column (GetString throws
                    ' on DBNull) becomes "" without stopping the other two reads.
                    Try
                        modMensaje = darOpe.GetString(OpePrm.Mensaje).Trim
                    Catch ex As Exception
                        modMensaje = ""
                    End Try
                    Try
                        modRevAut = darOpe.GetString(OpePrm.Rev_Aut).Trim
                    Catch ex As Exception
                        modRevAut = ""
                    End Try
                    Try
                        modMensaje2 = darOpe.GetString(OpePrm.Mensaje2).Trim
                    Catch ex As Exception
                        modMensaje2 = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' If Open throws before ExecuteReader on the first call, darOpe is still Nothing,
            ' hence the check before closing it. The reader is closed before its connection.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    Private Sub Exhibe_parametros()
        '09/05/2007
        Me.txtMensaje.Text = modMensaje
        Me.txtRevAut.Text = modRevAut
        Me.txtMensaje2.Text = modMensaje2
    End Sub

    ''' <summary>
    ''' The module variables take the trimmed text before the UPDATE runs. If the update fails, they
    ''' still hold the new values, and Exhibe_parametros redisplays them trimmed.
    ''' </summary>
    Private Sub Grabar_parametros()

        modMensaje = Me.txtMensaje.Text.Trim
        modRevAut = Me.txtRevAut.Text.Trim
        modMensaje2 = Me.txtMensaje2.Text.Trim
        Try
            strPrm = "UPDATE OpePrm SET OpePrm_Msg = @Msg,OpePrm_Rev = @Rev,OpePrm_Msg2 = @Msg2 WHERE OpePrm_Cve = " & PreparaStr("0001")
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            ' Blank boxes become DBNull through ParametroStr. The key itself is embedded as a
            ' quoted literal by PreparaStr, not as a parameter.
            Actualiza_datos(New SqlParameter() {ParametroStr("@Msg", modMensaje), ParametroStr("@Rev", modRevAut), ParametroStr("@Msg2", modMensaje2)})
            Exhibe_parametros()
            Beep()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes whatever SQL is in strDatos, so callers must set strDatos first. Errors are shown
    ''' in a message box and swallowed here, so Grabar_parametros and the Guardar click continue as
    ''' if the update had succeeded.
    ''' </summary>
    Private Sub Actualiza_datos(Optional ByVal prmDatos As SqlParameter() = Nothing)
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            If prmDatos IsNot Nothing Then cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL literal. Blank or whitespace input gives the unquoted word NULL. Otherwise
    ''' single quotes are doubled and the trimmed value is wrapped, so " ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Blank or whitespace values become DBNull.Value, so the column is stored as NULL rather than
    ''' as an empty string. Other values are sent trimmed.
    ''' </summary>
    Private Function ParametroStr(ByVal strNombre As String, ByVal strValor As String) As SqlParameter
        If strValor.Trim = "" Then
            Return New SqlParameter(strNombre, DBNull.Value)
        End If
        Return New SqlParameter(strNombre, strValor.Trim)
    End Function

    '' Checks the connection for the database.
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String

        ' Returns "" on success and the exception message on failure. A connection that is not
        ' open is opened only to test it, then closed and disposed. An already open connection
        ' counts as success without any test.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                PruebaConexion_BDCnt = ""
            Catch ex As Exception
                PruebaConexion_BDCnt = ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            PruebaConexion_BDCnt = ""
        End If

    End Function

    ' Shows the connection status in the label
    Private Sub Conexion_a_Contabilidad()

        '' Checks for the database connection.
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"

        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
        End If

        ' The tenth character of modVecFac (Mid is 1-based) overrides the test result. When it is
        ' "0", the label turns red and staCnx becomes "0", even if the connection just succeeded.
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If

        modStaCnx = staCnx

    End Sub

    ''' <summary>
    ''' Reads column index 2 of the CntPrm row keyed by strClaveCnt into modVecAud. A failure on
    ''' that column shows an error and leaves bolExisteRegistro False.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            ' Init the variables.
            bolExisteRegistro = False

            ' Open the connection to SQL Server, create a query based on the 
            ' supplied variable, then read the result.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' strTipo and strActividad are set just before Registra_seguridad is called. Any exception
    ''' from saving or logging is ignored, and the form closes in every case.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Grabar_parametros()
            'Seguridad
            strTipo = "M"
            strActividad = "Modificación mensaje factura "
            Registra_seguridad()
        Catch ex As Exception
        End Try
        Me.Close()

    End Sub

    ''' <summary>
    ''' Clears only the two message boxes; txtRevAut keeps its text. Nothing reaches the database
    ''' until Guardar is clicked.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        txtMensaje.Text = ""
        txtMensaje2.Text = ""
    End Sub
End Class
