''' <summary>
''' Windows form for adding, changing and deleting OpePed records, keyed by the value typed in
''' txtCve or picked from the query dialog. Entering a key runs Leer_Pedimento, which fills the date
''' and aduana fields and sets bolExistePed; that flag later makes Proceso_grabar choose between
''' UPDATE and INSERT, and lets Proceso_borrar delete. Every statement is built with PreparaStr
''' placeholders whose values queue in the shared lstValores list, so the list must be cleared
''' before each statement and bound by AgregaParametros in the same order. Each successful write
''' runs Actualiza_datos and then logs an activity through Registra_seguridad using strTipo and
''' strActividad.
''' </summary>
Public Class frmFac_AltaPedimentos

    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDPol As New SqlClient.SqlConnection
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private dapPed As New SqlClient.SqlDataAdapter
    Private cmdPed As New SqlClient.SqlCommand
    Private darPed As SqlClient.SqlDataReader
    Private dasPed As New DataSet


    'Registro de seguridad
    Dim strPed As String
    ''' <summary>
    ''' SQL text that Actualiza_datos executes. The grabar and borrar routines copy strPed into it
    ''' just before the call.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim lstValores As New List(Of Object)

    ''' <summary>
    ''' True when the key in txtCve matched a row on the last read or insert. It decides between
    ''' UPDATE and INSERT and whether deletion is allowed.
    ''' </summary>
    Dim bolExistePed As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strFechaG As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim strClaveIns As String = ""
    Dim decCan As Decimal = 0
    Dim claRegSeg As New claseRegistraSeguridad

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Clears the shared modClavePedimento so a stale key from the query dialog is not reused.
    ''' Starts the form with blank fields and editing disabled until a key is entered.
    ''' </summary>
    Private Sub frmFac_AltaPedimentos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '#################
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        '#################

        'Actualizar claves
        modClavePedimento = ""


        strPed = ""
        Call Msg_Error()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        '###
        Dim mResizeForm As New claseResizeForm
        mResizeForm.ResizeForm(Me, mWidht, mHeight)
        '###
        Me.CenterToScreen()


        ' Integración de LogoSierra.
        Dim mLogoSierra As New claseLogoSierra
        ' The claseLogoSierra image and icon replace the first logo when available. If loading
        ' them fails, the exception is ignored and the earlier image and default icon stay.
        mLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = mLogoSierra.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = mLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtCve.Focus()
    End Sub

    Private Sub frmFac_AltaPedimentos_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Inicializar_camposTxt()
        txtCve.Focus()

    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Only Enter or Down with a non-blank key loads the record. The key box is then locked so
        ' the edited record cannot change under the other fields until Proceso_cancelar unlocks
        ' it.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If txtCve.Text.Trim = "" Then Exit Sub
            Call Proceso_clavePed()
            txtCve.Enabled = False
            txtAdu.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress

    End Sub

    Private Sub mnuConPed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPed.Click
        Dim frmCatClaInvCto As New frmFac_ConsultarPedimentos
        frmCatClaInvCto.ShowDialog()
        frmCatClaInvCto.Dispose()

        ' An empty modClavePedimento after the dialog closes means no key is loaded. Otherwise
        ' that key is processed as if it had been typed.
        If modClavePedimento = "" Then
            txtCve.Focus()
            Exit Sub
        End If

        txtCve.Text = modClavePedimento
        Call Proceso_clavePed()
        txtCve.Enabled = False
        txtAdu.Focus()

    End Sub

    Private Sub Inicializar_camposTxt()
        txtCve.Text = ""

        dtpFecha.Value = Today.Date
        txtAdu.Text = ""
        ErrorProv.SetError(txtAdu, "")

    End Sub

    ''' <summary>
    ''' Toggles the editable fields together with the Save, New and Delete buttons, so none of them
    ''' are usable before a key is loaded.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtAdu.Enabled = bolValor
        dtpFecha.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
        CortarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_clavePed()
        ' Fields are enabled before reading, so a key with no row still opens an empty, editable
        ' form for an insert.
        Call ActivarInactivar_campos(True)

        Call Leer_Pedimento()
        txtAdu.Focus()

    End Sub

    Private Sub Leer_Pedimento()
        Try
            bolExistePed = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The list is cleared first so the key becomes @p0, the only parameter
            ' AgregaParametros binds.
            lstValores.Clear()
            strPed = "SELECT * FROM OpePed WHERE OpePed_Ped = " & PreparaStr(txtCve.Text)
            cmdPed = New SqlClient.SqlCommand(strPed, cnnBDOpe)
            Call AgregaParametros(cmdPed)
            dapPed.SelectCommand = New SqlClient.SqlCommand(strPed, cnnBDOpe)

            darPed = cmdPed.ExecuteReader()
            If darPed.HasRows Then
                ' Columns are read by position, with 1 as the date and 2 as the aduana. A value
                ' that cannot be read, such as a NULL, falls back to today or to empty text
                ' instead of aborting the load.
                If darPed.Read Then
                    Try
                        dtpFecha.Value = darPed.GetDateTime(1)
                    Catch ex As Exception
                        dtpFecha.Value = Today.Date
                    End Try
                    Try
                        txtAdu.Text = darPed.GetString(2).Trim
                    Catch ex As Exception
                        txtAdu.Text = ""
                    End Try
                    bolExistePed = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The connection is closed and disposed after every use. Each routine therefore sets
            ' ConnectionString again before Open.
            cmdPed.Dispose()
            dapPed.Dispose()
            If darPed IsNot Nothing Then darPed.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()
        ' A blank aduana stops the save and leaves the fields as they are.
        If ValidaDesc() = False Then
            txtAdu.Focus()
            Exit Sub
        End If

        ' The displayed date is saved as eight digits, year then month then day, so 5 March of any
        ' year ends in 0305.
        strFechaG = Format(CDate(dtpFecha.Text), "yyyyMMdd").ToString ' Convierte a guardar

        Try
            If bolExistePed = True Then

                lstValores.Clear()
                ' Placeholders are numbered in call order here: @p0 is the date, @p1 the aduana
                ' and @p2 the key.
                strPed = "UPDATE OpePed SET OpePed_Fec = " & PreparaStr(strFechaG) & " ,OpePed_Adu = " & PreparaStr(txtAdu.Text.Trim) & " WHERE OpePed_Ped = " & PreparaStr(txtCve.Text)
                dapPed.UpdateCommand = New SqlClient.SqlCommand(strPed, cnnBDOpe)                'Actualiza un registro de la tabla OpePed

                ' Registro de seguridad
                strDatos = strPed
                Actualiza_datos()
                ' On a failed write, Exit Sub skips both the log and Proceso_cancelar, so the user
                ' can correct the data and save again.
                If bolError Then Exit Sub
                strTipo = "M"
                strActividad = "Modificación: Pedimento, " & txtCve.Text & ", " & dtpFecha.Value.ToShortDateString & ", " & txtAdu.Text.Trim
                Call Registra_seguridad()
                Beep()

            Else
                ' The flag is set before the insert and restored on failure, so a second save
                ' after success becomes an UPDATE.
                bolExistePed = True

                lstValores.Clear()
                strPed = "INSERT INTO OpePed VALUES (" & PreparaStr(txtCve.Text) & "," & PreparaStr(strFechaG) & "," & PreparaStr(txtAdu.Text.Trim) & ")"
                dapPed.InsertCommand = New SqlClient.SqlCommand(strPed, cnnBDOpe)               'Inserta un registro en la tabla OpePed

                ' Registro de seguridad
                strDatos = strPed
                Actualiza_datos()
                If bolError Then
                    bolExistePed = False
                    Exit Sub
                End If
                strTipo = "A"
                strActividad = "Alta: Pedimento, " & txtCve.Text & ", " & dtpFecha.Value.ToShortDateString & ", " & txtAdu.Text.Trim
                Call Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPed.Dispose()
        End Try
        ' Reached after a successful save, or after an exception caught above. The form is then
        ' reset to key entry.
        Call Proceso_cancelar()

    End Sub

    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()
        Call ActivarInactivar_campos(False)

        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    Private Sub Proceso_borrar()
        ' A key with no stored row has nothing to delete, so the form just resets.
        If bolExistePed = False Then
            Call Proceso_cancelar()
            Exit Sub
        End If

        intMensaje = 1
        Call Exhibe_mensaje()

        If Respuesta = MsgBoxResult.Yes Then
            Try

                lstValores.Clear()
                strPed = "DELETE OpePed WHERE OpePed_Ped = " & PreparaStr(txtCve.Text)
                dapPed.DeleteCommand = New SqlClient.SqlCommand(strPed, cnnBDOpe)               'Elimina el registro en la tabla OpePed

                ' Registro de seguridad
                strDatos = strPed
                Actualiza_datos()
                ' Exit Try skips the log on a failed delete. The form is still reset afterwards.
                If bolError Then Exit Try
                strTipo = "B"
                strActividad = "Baja: Pedimento, " & txtCve.Text & ", " & dtpFecha.Value.ToShortDateString & ", " & txtAdu.Text.Trim
                Call Registra_seguridad()
                Beep()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapPed.Dispose()
            End Try
        End If

        Call Proceso_cancelar()

    End Sub

    ''' <summary>
    ''' Uses whatever strPed and lstValores already hold, so callers must build the query and its
    ''' parameters first. Only HasRows is checked; no field is filled.
    ''' </summary>
    Private Sub Existe_Pedimento()

        Try

            bolExistePed = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdPed = New SqlClient.SqlCommand(strPed, cnnBDOpe)
            Call AgregaParametros(cmdPed)
            dapPed.SelectCommand = New SqlClient.SqlCommand(strPed, cnnBDOpe)

            darPed = cmdPed.ExecuteReader()
            If darPed.HasRows Then
                bolExistePed = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdPed.Dispose()
            dapPed.Dispose()
            darPed.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos with the parameters still queued in lstValores, so callers set both and call
    ''' this before clearing the list again. Errors are shown here and flagged in bolError for the
    ''' caller.
    ''' </summary>
    Private Sub Actualiza_datos()
        ' registro de seguridad

        bolError = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            Call AgregaParametros(cmdDatos)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Texts for validation messages. ValidaDesc uses index 0.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe la clave de ciudad"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Rejects an aduana that is empty or starts with a space, so " Veracruz" fails even though
    ''' saving would trim it. The error icon is cleared when the value passes.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        'Aduana
        If txtAdu.Text = "" Or Len(txtAdu.Text) = 0 Or Mid(txtAdu.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtAdu, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtAdu, "")
        End If
        Return True
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strNombre As String = "@p" & lstValores.Count
        If strValor.Trim = "" Then
            lstValores.Add(DBNull.Value)
        Else
            lstValores.Add(strValor.Trim)
        End If

        Return strNombre
    End Function

    Private Sub AgregaParametros(ByVal cmdSql As SqlClient.SqlCommand)
        For intP As Integer = 0 To lstValores.Count - 1
            cmdSql.Parameters.AddWithValue("@p" & intP, lstValores(intP))
        Next
    End Sub

    Private Sub Exhibe_mensaje()
        'Primer mensaje
        Select Case intMensaje
            ' Only case 1 sets Respuesta, which Proceso_borrar compares with Yes. Case 2 shows a
            ' notice and leaves Respuesta unchanged.
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("El registro está relacionado", _
                 "Opción no permitida!", _
                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        ' Any exception escaping the save is swallowed, so the click never closes the form with an
        ' error.
        Try
            Proceso_grabar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CortarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarToolStripButton.Click
        Try
            Proceso_borrar()
        Catch ex As Exception

        End Try
        ' Key entry is reset again after deletion, whether or not Proceso_borrar completed.
        txtCve.Enabled = True

        Call Proceso_cancelar()

        txtCve.Focus()
    End Sub
End Class
