' Maintains the purchases reference table OpeTrc, which links a zone (OpeZon) and a selection
' (OpeAcc) to an account from the accounting catalog CntCat. The user types a zone and then a
' selection, and each is looked up as soon as its box is full. The two codes joined form the row
' key, and Leer_Reg loads the stored account into four account boxes. Each account box, once full,
' runs a stored procedure in the accounting database to show that level's name, and Verifica_Cc
' checks that the chosen account exists and has no subaccounts. Saving inserts or updates the row,
' deleting removes it, and each successful change writes an audit entry; the accounting checks run
' only when staCnx is "1", which is set at load.
#Region "Importaciones"
Imports System.Runtime.InteropServices
Imports ClaseUGValida
Imports System.Data.SqlClient
Imports System.IO.Path
Imports ClassConector5
Imports ClaseFac
Imports LorvaTo.Module1
Imports SF_ConectorWS_TypeLib
Imports ClsSeguridad
#End Region
Public Class frmFac_AltaTabRef
    Dim claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Lookups use separate connections because they can nest: Leer_Reg keeps its reader open on
    ''' cnnBDOpeReg while filling the account boxes fires name lookups on cnnBDCntNomCta, and a
    ''' SqlConnection carries only one open reader at a time without MultipleActiveResultSets.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeZon As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    Dim cnnBDOpeReg As New SqlConnection
    Dim cnnBDOpeZon2 As New SqlConnection

    Dim dapZon As New SqlDataAdapter
    Dim cmdZon As New SqlCommand
    Dim darZon As SqlDataReader
    Dim dasZon As New DataSet
    Dim strZon As String

    Dim dapSel As New SqlDataAdapter
    Dim cmdSel As New SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As New DataSet
    Dim strSel As String

    Dim dapReg As New SqlDataAdapter
    Dim cmdReg As New SqlCommand
    Dim darReg As SqlDataReader
    Dim dasReg As New DataSet
    Dim strReg As String

    Dim dapZon2 As New SqlDataAdapter
    Dim cmdZon2 As New SqlCommand
    Dim darZon2 As SqlDataReader
    Dim dasZon2 As New DataSet
    Dim strZon2 As String

    ''' <summary>
    ''' strDatos holds the SQL text that Actualiza_datos runs; bolError is that call's result and is
    ''' True when the statement failed.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim bolExisteZon As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer

    Dim cnnBDCnt As New SqlConnection
    Dim cnnBDCnt2 As New SqlConnection
    Dim cnnBDCntNomCta As New SqlConnection
    Dim cmdNomCta As New SqlCommand
    Dim strNomCta As String
    ''' <summary>
    ''' strCtaM123 receives the name returned by the last sp_Nom* procedure. Callers test it against
    ''' Nothing, and a VB string comparison treats "" as equal to Nothing, so an empty name also
    ''' counts as not found.
    ''' </summary>
    Dim strCtaM123 As String
    ''' <summary>
    ''' strClave serves two keys. It holds the zone code followed by the selection code when OpeTrc
    ''' is read or written ("007" and "012" give "007012"), and the account digits without spaces
    ''' inside Verifica_Cc and Agregar_espacios. Code that needs the row key after an account check
    ''' must rebuild it, as Proceso_grabar does.
    ''' </summary>
    Dim strCtaContab, strDesc, strDescX, strClave As String
    Dim strCtaContabAnt, strCtaContabX As String
    Dim strNivInf As String
    ''' <summary>
    ''' staCnx is "1" when the accounting database answered at load and the parameter flag allows
    ''' it, and "0" otherwise; with "0" the account is not validated on save and is not shown from a
    ''' stored row.
    ''' </summary>
    Dim staCnx As String
    ''' <summary>
    ''' bolExisteNivInf is True when the account under check has subaccounts, or has a digit count
    ''' Verifica_Cc does not accept; bolExisteCnt is True when the exact account was found in
    ''' CntCat.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteSel As Boolean
    Dim bolExisteReg As Boolean

    Dim strDescComp, strDescContab As String
    Dim strCtaComp, strCtaContabY As String
    Dim strCtaContabA, strDescXA As String
    Dim strCtaCompA, strDescCompA As String

    Dim dapCuenta As New SqlDataAdapter
    Dim cmdCuenta As New SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlDataAdapter
    Dim cmdNivInf As New SqlCommand
    Dim darNivInf As SqlDataReader

    Dim intAut As Integer
    Dim intMaxOpc As Integer = 1
    ''' <summary>
    ''' ctrlMenu is sized from intMaxOpc, so with intMaxOpc = 1 it has indexes 0 and 1;
    ''' Carga_controles fills only index 1, and Autoriza_opcion uses only that index.
    ''' </summary>
    Dim ctrlMenu(intMaxOpc) As MenuItem

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Prepares the form in a fixed order: the fields are cleared and locked, the menu options are
    ''' authorized, and the accounting connection is tested, which sets staCnx before the user can
    ''' type anything.
    ''' </summary>
    Private Sub frmFac_AltaTabRef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claTamPant As claseResizeForm
        Dim claLogo As claseLogoSierra

        ' modClaveZon is read after the zone lookup dialog closes; clearing it here keeps an
        ' earlier choice from being taken as a new one.
        modClaveZon = ""
        strZon = ""

        'Rutina para obtener los textos de los mensajes de error
        Call Msg_Error()

        'Inicializa los datos de los controles
        Call Inicializar_camposTxt()

        ' The selection box, the account frame and the toolbar buttons start disabled, so a zone
        ' has to be accepted before anything else can be done.
        Call ActivarInactivar_campos(False)

        Call Inicializa_MensajeCuenta()

        Call Carga_controles()

        Call Autoriza_Opciones()
        Call Conexion_a_Contabilidad()

        claTamPant = New claseResizeForm
        claTamPant.ResizeForm(Me, mWidht, mHeight)

        CenterToScreen()

        claLogo = New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A missing logo image or icon is ignored, and the form keeps its designer default.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception

        End Try

        Me.txtZon.Focus()
    End Sub

    Private Sub frmFac_AltaTabRef_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call Inicializar_camposTxt()
        Me.txtZon.Focus()
    End Sub
    ''' <summary>
    ''' Discards whatever was typed and returns to the zone box; any error is swallowed.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Call Proceso_cancelar()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Errors that escape Proceso_grabar are ignored here; the database errors it handles itself
    ''' have already been shown in message boxes.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Call Proceso_grabar()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Proceso_borrar already resets the form, and this reset runs again even when the deletion was
    ''' declined or raised an error, so focus always returns to the zone box.
    ''' </summary>
    Private Sub BorrarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Try
            Call Proceso_borrar()
        Catch ex As Exception

        End Try
        Me.txtZon.Enabled = True
        Call Proceso_cancelar()
        Me.txtZon.Focus()
    End Sub
    Private Sub txtZon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZon.TextChanged
        ' The lookup runs only once the box holds MaxLength characters, whether typed or produced
        ' by the zero padding in txtZon_KeyDown. When the zone is found, the zone box is locked so
        ' the key cannot change under a loaded row.
        If Len(txtZon.Text) = txtZon.MaxLength Then
            Call Leer_Zona()
            If bolExisteZon Then
                ErrorProv.SetError(txtZon, "")
                Me.txtZon.Enabled = False
                Me.txtSel.Enabled = True
                Me.fraCuenta.Enabled = True
                Me.txtSel.Focus()
            Else
                ErrorProv.SetError(txtZon, "No existe la zona.")
                Beep()
                Me.txtZon.Focus()
            End If
        End If
    End Sub

    Private Sub txtZon_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtZon.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Me.txtZon.Text) Then
                ' Pads the code with leading zeros to three characters, for example "7" becomes
                ' "007". The new text raises TextChanged, which does the lookup when three is the
                ' box's MaxLength.
                Me.txtZon.Text = StrDup((3 - Len(Me.txtZon.Text)), "0") & Me.txtZon.Text
            Else
                Me.txtZon.Focus()
            End If
        End If

        Exit Sub

    End Sub

    Private Sub txtZon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZon.KeyPress
        ' Enter, Tab and Escape are swallowed so they put no character into the box. Digits and
        ' control keys such as Backspace pass through, and every other key is dropped.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then

            Else
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Shows the zone lookup dialog. If a zone was chosen it is copied into the box, and setting
    ''' Text raises txtZon_TextChanged, which validates the zone and unlocks the selection box
    ''' exactly as typing would.
    ''' </summary>
    Private Sub mnuConZon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConZon.Click
        Dim frmCta As New frmFac_ConsultarZonas


        frmCta.ShowDialog()

        'Se verifica si selecciono una zona de la consulta
        If modClaveZon = "" Then
            Me.txtZon.Focus()
            Exit Sub
        End If
        Me.txtZon.Text = modClaveZon
        Me.txtSel.Focus()

        Exit Sub
    End Sub
    Private Sub txtSel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSel.TextChanged
        ' A valid selection enables the whole form and loads the stored row for the zone and
        ' selection, if there is one. Leer_Reg fills the account boxes only when staCnx is "1".
        If Len(Me.txtSel.Text) = Me.txtSel.MaxLength Then
            Call Leer_Sel()
            If bolExisteSel Then
                Call ActivarInactivar_campos(True)
                ErrorProv.SetError(Me.txtSel, "")
                ' strClave must be set before Leer_Reg, which reads it as the OpeTrc key.
                strClave = Me.txtZon.Text & Me.txtSel.Text

                Call Leer_Reg()

                Me.txtCc1.Focus()
            Else
                ErrorProv.SetError(Me.txtSel, "No existe la selección.")
                Beep()
                Me.txtSel.Focus()
            End If
        End If
    End Sub
    Private Sub txtSel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSel.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Len(Me.txtSel.Text) Then
                ' Same zero padding as the zone box, for example "12" becomes "012".
                Me.txtSel.Text = StrDup((3 - Len(Me.txtSel.Text)), "0") & Me.txtSel.Text
            Else
                Me.txtSel.Focus()
            End If
        End If

        Exit Sub

    End Sub

    Private Sub txtSel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSel.KeyPress
        ' Same key filter as txtZon_KeyPress.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then

            Else
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub
    Private Sub mnuConSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConSel.Click
        ' modAc is 2 only while the selection lookup dialog is open, and it is put back to 0
        ' afterwards.
        modAc = 2
        Dim frmCta As New frmFac_ConsultaSelecciones

        frmCta.ShowDialog()
        modAc = 0

        'Se verifica si selecciono una selección de la consulta
        If modClaveSel = "" Then
            Me.txtSel.Focus()
            Exit Sub
        End If
        ' Setting the text raises txtSel_TextChanged, which validates the selection and loads any
        ' existing row.
        Me.txtSel.Text = modClaveSel

        Me.txtCc1.Focus()

        Exit Sub
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        ' The wait cursor is set before the selection entry form opens, and modAc is 2 only while
        ' that form is shown.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim frmCta As New frmFac_AltaSel2

        modAc = 2
        frmCta.ShowDialog()
        modAc = 0

        System.Windows.Forms.Cursor.Current = Cursors.Default

        Exit Sub
    End Sub
    ''' <summary>
    ''' Opens the account entry form and then returns focus to the first account box. This is the
    ''' menu item that Autoriza_Opciones enables or disables.
    ''' </summary>
    Private Sub mnuAltCtaContab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCtaContab.Click
        Dim frmCta As New frmFac_AltaCtaContab

        frmCta.ShowDialog()

        Me.txtCc1.Focus()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Clears the codes, names, account boxes, level labels, strDesc and strCtaContab, so no
    ''' account from the previous row carries into the next save.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        Me.txtZon.Text = ""
        Me.lblZon.Text = ""
        Me.txtSel.Text = ""
        Me.lblSel.Text = ""

        Me.txtCc1.Text = ""
        Me.txtCc2.Text = ""
        Me.txtCc3.Text = ""
        Me.txtCc4.Text = ""
        Call Inicializa_MensajeCuenta()
        strDesc = "" : strCtaContab = ""


        ErrorProv.SetError(Me.txtZon, "")
        ErrorProv.SetError(Me.txtSel, "")
        ErrorProv.SetError(Me.txtCc1, "")
        ErrorProv.SetError(Me.txtCc2, "")

        Exit Sub

    End Sub


    ''' <summary>
    ''' The zone box is not touched here; callers enable it themselves, as Proceso_cancelar does.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        Me.txtSel.Enabled = bolValor

        Me.fraCuenta.Enabled = bolValor

        Me.GuardarToolStripButton.Enabled = bolValor
        Me.NuevoToolStripButton.Enabled = bolValor
        Me.BorrarToolStripButton.Enabled = bolValor


    End Sub
    ''' <summary>
    ''' Looks the zone code up in OpeZon. bolExisteZon becomes True only when a row is read, and the
    ''' second column of that row is shown as the zone name.
    ''' </summary>
    Private Sub Leer_Zona()
        Try
            bolExisteZon = False
            ' The connection string is assigned on every call because the Finally block disposes
            ' this connection at the end of each call.
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe
            cnnBDOpeZon.Open()

            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " & PreparaStr(Me.txtZon.Text)
            cmdZon = New SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpeZon)

            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows Then
                If darZon.Read() Then
                    Try
                        ' A NULL or non-text name is ignored here; the zone still counts as found.
                        Me.lblZon.Text = darZon.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteZon = True
                End If
            End If
        Catch ex As Exception
            ' On a query error the message is shown and bolExisteZon stays False, so callers treat
            ' the zone as missing.
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            If darZon IsNot Nothing Then darZon.Close()

            cnnBDOpeZon.Close()
            cnnBDOpeZon.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Works like Leer_Zona but against OpeAcc, setting bolExisteSel and lblSel from the second
    ''' column of the row.
    ''' </summary>
    Private Sub Leer_Sel()
        Try
            bolExisteSel = False
            cnnBDOpeSel.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSel.Open()

            strSel = "SELECT * FROM OpeAcc WHERE OpeAcc_Clave = " & PreparaStr(Me.txtSel.Text)
            cmdSel = New SqlCommand(strSel, cnnBDOpeSel)
            dapSel.SelectCommand = New SqlCommand(strSel, cnnBDOpeSel)

            darSel = cmdSel.ExecuteReader()
            If darSel.HasRows Then
                If darSel.Read() Then
                    Try
                        Me.lblSel.Text = darSel.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    bolExisteSel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdSel.Dispose()
            dapSel.Dispose()
            darSel.Close()

            cnnBDOpeSel.Close()
            cnnBDOpeSel.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Saves the current zone and selection. It confirms both still exist, validates the account
    ''' when staCnx is "1", then calls Leer_Reg to learn whether the row exists and runs an UPDATE
    ''' or an INSERT. After any write attempt the form is reset.
    ''' </summary>
    Private Sub Proceso_grabar()
        ' Zone and selection are looked up again, so the key is checked against their tables at
        ' the moment of saving.
        If Valida_ZonSel() = False Then
            Exit Sub
        End If

        If staCnx = "1" Then
            ' A failed account check leaves everything as typed, with focus on the first account
            ' box, so the user can correct the account.
            If ValidaCtaContab() = False Then
                Me.txtCc1.Focus()
                Exit Sub
            End If

            ' After ValidaCtaContab, strCtaContab holds the spaced account that Agregar_espacios
            ' built from all four boxes, for example "1101 0002 0003 0004", and strDesc holds its
            ' name from CntCat; these values are the ones stored.
            strCtaContabX = strCtaContab
            strDescContab = strDesc

        Else
            ' Without the accounting connection the account is not checked. Leer_Reg below puts
            ' back the account a stored row had; a new row gets NULL through PreparaStr.
            strCtaContab = ""
            strDescContab = ""
        End If

        If staCnx = "1" Then
            strDescX = strDescContab

            If Len(strDescX) > 100 Then
                strDescX = Mid(strDescX, 1, 100)
            End If
            strDescComp = strDescX

        End If


        ' The key is rebuilt because ValidaCtaContab, through Verifica_Cc, leaves the account
        ' digits in strClave; without this step the row would be keyed by the account.
        strClave = Me.txtZon.Text & Me.txtSel.Text

        ' Leer_Reg is called to set bolExisteReg, but it also loads the stored account into
        ' strCtaContab and strDescContab. The validated values are therefore saved here and
        ' restored after it returns.
        strCtaContabA = strCtaContab
        strDescXA = strDescContab

        Call Leer_Reg()

        If staCnx = "1" Then
            strCtaContab = strCtaContabA
            strDescContab = strDescXA
        End If


        Try

            If bolExisteReg Then
                ' The UPDATE writes the account and its name and sets OpeTrc_Ct2 and OpeTrc_Nc2 to
                ' NULL, because PreparaStr("") yields the word NULL. An empty account is written
                ' as NULL in the same way.
                strReg = "UPDATE OpeTrc SET OpeTrc_Cta = " & PreparaStr(strCtaContab) & " ,OpeTrc_Nom = " & PreparaStr(strDescContab) & " ,OpeTrc_Ct2 = " & PreparaStr("") & " ,OpeTrc_Nc2 = " & PreparaStr("") & " WHERE OpeTrc_Clave = " & PreparaStr(strClave)

                dapReg.UpdateCommand = New SqlCommand(strReg, cnnBDOpe)

                strDatos = strReg
                ' Actualiza_datos reports its own errors and does not rethrow. It sets bolError,
                ' and the audit entry below is written only when the statement succeeded.
                Call Actualiza_datos()
                ' strTipo and strActividad are set just before the audit call: "M" for a change,
                ' "A" for a new row and "B" for a deletion, each followed by both codes and names.
                strTipo = "M" : strActividad = "Modificación: Tabla de Referencia Compras, " & Me.txtZon.Text & " " & Me.lblZon.Text.Trim & ",  " & Me.txtSel.Text & " " & Me.lblSel.Text.Trim
                If Not bolError Then Call Registra_seguridad()

                Beep()

            Else
                bolExisteReg = True
                ' Values are given by position with no column list, in the order Leer_Reg reads
                ' OpeTrc: key, zone, selection, account and name, then '0' for OpeTrc_Imp
                ' (PreparaStr turns the number 0 into the text "0"), then NULL twice. For zone
                ' "007" and selection "012", the key is '007012'.
                strReg = "INSERT INTO OpeTrc VALUES (" & PreparaStr(strClave) & "," & PreparaStr(Me.txtZon.Text) & "," & PreparaStr(Me.txtSel.Text) & "," & PreparaStr(strCtaContab) & "," & PreparaStr(strDescContab) & "," & PreparaStr(0) & "," & PreparaStr("") & "," & PreparaStr("") & ")"

                dapReg.InsertCommand = New SqlCommand(strReg, cnnBDOpe)

                strDatos = strReg
                Call Actualiza_datos()
                strTipo = "A" : strActividad = "Alta: Tabla de referencia Compras, " & Me.txtZon.Text & " " & Me.lblZon.Text.Trim & ",  " & Me.txtSel.Text & ", " & Me.lblSel.Text.Trim
                If Not bolError Then Call Registra_seguridad()

                Beep()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapReg.Dispose()
        End Try
        ' The reset runs after every write attempt, successful or not, so an unsuccessful save
        ' clears what was typed.
        Call Proceso_cancelar()

    End Sub
    ''' <summary>
    ''' Returns the form to its starting state, where only the zone box is usable.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Call Inicializar_camposTxt()

        Call ActivarInactivar_campos(False)


        Me.txtZon.Enabled = True
        Me.txtZon.Focus()
    End Sub
    Private Sub Proceso_borrar()
        ' Asks for confirmation, showing both codes and names. vbYes and DialogResult.Yes are both
        ' 6, so only a Yes answer deletes.
        Respuesta = MessageBox.Show("Desea borrar el registro:" & Chr(13) & Me.txtZon.Text & " " & lblZon.Text.Trim & Chr(13) & Me.txtSel.Text & " " & lblSel.Text.Trim & " ?", "Aviso!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation)
        If Respuesta = vbYes Then

            strClave = Me.txtZon.Text & Me.txtSel.Text

            Try
                ' Deletes by the zone and selection key. A key with no row deletes nothing without
                ' raising an error, so the audit entry is still written.
                strZon = "DELETE OpeTrc  WHERE OpeTrc_Clave = " & PreparaStr(strClave)
                dapZon.DeleteCommand = New SqlCommand(strZon, cnnBDOpe)
                strDatos = strZon
                Call Actualiza_datos()
                strTipo = "B" : strActividad = "Baja: Tabla de referencia Compras, " & Me.txtZon.Text & " " & Me.lblZon.Text.Trim & ",  " & Me.txtSel.Text & ", " & Me.lblSel.Text.Trim
                If Not bolError Then Call Registra_seguridad()

                Beep()

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            Finally
                dapZon.Dispose()
            End Try
        End If
        Call Proceso_cancelar()

    End Sub

    Private Sub Existe_Zona()
        Try
            bolExisteZon = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdZon = New SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpe)

            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows Then
                bolExisteZon = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            darZon.Close()

            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Reads the OpeTrc row for strClave, joined to its zone and selection. Because the joins are
    ''' inner joins, a row whose zone or selection is missing from OpeZon or OpeAcc is reported as
    ''' not found.
    ''' </summary>
    Private Sub Leer_Reg()
        Try
            bolExisteReg = False
            cnnBDOpeReg.ConnectionString = modstrcnnBDOpe
            cnnBDOpeReg.Open()


            strReg = "SELECT OpeTrc.OpeTrc_Clave AS aCve, OpeTrc.OpeTrc_Zon AS aZon, OpeZon.OpeZon_Des AS aDzo, OpeTrc.OpeTrc_Sel AS aSel, OpeAcc.OpeAcc_Desc AS aDse, OpeTrc.OpeTrc_Cta AS aCta, OpeTrc.OpeTrc_Nom AS aNom, OpeTrc.OpeTrc_Imp AS aImp, OpeTrc.OpeTrc_Ct2 AS aCt2, OpeTrc.OpeTrc_Nc2 AS aNc2 " & _
                    "FROM OpeTrc INNER JOIN OpeZon ON OpeTrc.OpeTrc_Zon = OpeZon.OpeZon_Cve INNER JOIN OpeAcc ON OpeTrc.OpeTrc_Sel = OpeAcc.OpeAcc_Clave " & _
                    "WHERE  OpeTrc.OpeTrc_Clave = " & PreparaStr(strClave)

            cmdReg = New SqlCommand(strReg, cnnBDOpeReg)
            dapReg.SelectCommand = New SqlCommand(strReg, cnnBDOpeReg)

            darReg = cmdReg.ExecuteReader()

            If darReg.HasRows Then

                If darReg.Read() Then
                    Try
                        ' Column 5 is aCta and column 6 is aNom; a NULL in either raises an error
                        ' here and gives "".
                        strCtaContab = darReg.GetString(5).Trim
                    Catch ex As Exception
                        strCtaContab = ""
                    End Try

                    ' Exhibe_CtaContab splits the stored account into the boxes by its length.
                    ' Each box that fills raises its TextChanged lookup, which shows that level's
                    ' name.
                    If staCnx = "1" Then Call Exhibe_CtaContab()

                    Try
                        strDescContab = darReg.GetString(6).Trim
                    Catch ex As Exception
                        strDescContab = ""
                    End Try

                    ' This repeats the split with fixed positions and gives the same result for
                    ' shorter accounts. For "1101 0002" (9 characters), Mid from position 11 or 16
                    ' returns "", so the third and fourth boxes stay empty.
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            Me.txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            Me.txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            Me.txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            Me.txtCc4.Text = Mid(strCtaContabX, 16, 4)


                        Catch ex As Exception
                        End Try
                    End If
                    ' bolExisteReg is True only when a row was read; Proceso_grabar uses it to
                    ' choose between UPDATE and INSERT.
                    bolExisteReg = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdReg.Dispose()
            dapReg.Dispose()
            darReg.Close()

            cnnBDOpeReg.Close()
            cnnBDOpeReg.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDOpe, so the caller must build the statement first.
    ''' Errors are shown and recorded in bolError instead of being thrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            bolError = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)

            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            bolError = True
            MessageBox.Show(ex.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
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
    ''' Builds the account from the first three boxes and asks the sp_Nom procedures for each level
    ''' present. strCtaM123 ends up with the deepest level's name. Lengths follow the spaced format:
    ''' 4 for "1101", 9 for "1101 0002", 14 for "1101 0002 0003". Any other length, such as 7 for
    ''' "1101 02", is refused as not found. Verifica_Cc then checks the full account, including the
    ''' fourth box.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        ValidaCtaContab = True

        strCtaContab = (Me.txtCc1.Text & " " & Me.txtCc2.Text & " " & Me.txtCc3.Text).Trim

        Select Case Len(strCtaContab)
            Case 4

                Call Exhibe_Mayor()
            Case 9

                Call Exhibe_Mayor()
                Call Exhibe_Sub1()
            Case 14
                Call Exhibe_Mayor()
                Call Exhibe_Sub1()
                Call Exhibe_Sub2()
            Case 19

                Call Exhibe_Mayor()
                Call Exhibe_Sub1()
                Call Exhibe_Sub2()
                Call Exhibe_Sub3()
            Case 5, 7, 8, 10, 12, 13, 15, 17, 18

                strCtaM123 = ""
            Case Else
                strCtaM123 = ""

        End Select

        ' The empty string set for unlisted lengths also lands here, since a VB comparison with
        ' Nothing treats "" as equal.
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        ' Verifica_Cc rebuilds strCtaContab from all four boxes and overwrites strClave with the
        ' account digits.
        Call Verifica_Cc()   'Verifica el nivel de movimientos de la ctacontable

        ' Only accounts with no deeper level pass. Verifica_Cc leaves bolExisteNivInf True for a
        ' bare major account and for digit counts it does not accept.
        If bolExisteNivInf = True Then
            MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
            "tiene subcuentas. ", "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End If

        ' bolExisteCnt comes from the final CntCat lookup of the full spaced account, so level
        ' names found one by one do not count unless the exact account is in the catalog.
        If bolExisteCnt = False Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Re-reads the zone and then the selection. It returns False at the first one missing, marks
    ''' that box with an error, and skips the later check.
    ''' </summary>
    Private Function Valida_ZonSel() As Boolean
        Valida_ZonSel = True

        Call Leer_Zona()
        If bolExisteZon = False Then
            ErrorProv.SetError(Me.txtZon, "No existe la zona")
            Return False
        End If
        ErrorProv.SetError(Me.txtZon, "")

        Call Leer_Sel()
        If bolExisteSel = False Then
            ErrorProv.SetError(Me.txtSel, "No existe la selección")
            Return False
        End If
        ErrorProv.SetError(Me.txtSel, "")

        Exit Function

    End Function

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space text becomes the word NULL. Otherwise
    ''' single quotes are doubled and the trimmed text is quoted, so 1'2 becomes '1''2' and " 12 "
    ''' becomes '12'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Function que en su ejecución prepara una cadena para insertarla en sql

        'Checamos si tenemos una cadena vacia para insertar el valor NULL, si
        'no hay que poner la cadena con apostrofes
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            'Checamos si tiene apostrofes la cadena para duplicarlos, pues esta instrucción
            'sólo la utilizaremos para insertar o actualizar una tabla física
            strValor = Replace(strValor, "'", "''")
            'Agrega apostrofes
            PreparaStr = "'" & strValor.Trim & "'"
        End If

        Exit Function
    End Function
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation)

            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Select

    End Sub

    '' Conexión a la Base de Datos de Contabilidad
    '' ******Seccion para consulta cuentas de contabilidad***************

    Private Sub txtCc1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged

        ' Looks up the major account name as soon as the first box is full, for example EXEC
        ' sp_NomMayor '1101'. On success focus moves to the second box; on failure the text is
        ' selected so the next digits replace it.
        If Len(txtCc1.Text) = txtCc1.MaxLength Then
            strCtaContab = txtCc1.Text

            strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblMayor.Text = strCtaM123.Trim
                Me.txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1.SelectAll()
                txtCc1.Focus()
            End If
        End If

        Exit Sub

    End Sub

    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Enter moves on only when the box has four digits; otherwise focus stays here.
            If Len(txtCc1.Text) = 4 Then
                Me.txtCc2.Focus()
            Else
                Me.txtCc1.Focus()
            End If

        End If

        Exit Sub

    End Sub

    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress

        ' Same key filter as txtZon_KeyPress.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then


            Else
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub
    Private Sub txtCc2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged

        If Len(txtCc2.Text) = txtCc2.MaxLength Then
            ' The second level is sent with a space separator, for example '1101 0002' to
            ' sp_NomSub. An unknown code clears the box so the user types it again.
            strCtaContab = txtCc1.Text + " " + txtCc2.Text

            strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblSub1.Text = strCtaM123.Trim
                Me.txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()


            End If


        End If

    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp

        ' Up or Escape steps back to the previous box; the Escape character itself never reaches
        ' the text, because KeyPress swallows it.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc1.Focus()
        End If

    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown

        If e.KeyCode = Keys.Return Then

            ' Enter on an empty second box means a major account alone, which is always refused;
            ' its name is read first only for the message. One to three digits are zero-padded, so
            ' "2" becomes "0002", and the new text raises the TextChanged lookup. A full box moves
            ' on to the third.
            Select Case Len(txtCc2.Text)
                Case 0
                    strCtaContab = txtCc1.Text
                    Call Leer_CtaContab()
                    MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1.Text & " " & strDesc & Chr(13) & _
                    "es una cuenta de mayor. ", "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc2.Focus()
                Case 1 To 3
                    txtCc2.Text = StrDup((4 - Len(txtCc2.Text)), "0") & txtCc2.Text

                Case txtCc2.MaxLength
                    Me.txtCc3.Focus()
            End Select
        End If

    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

        ' Same key filter as txtZon_KeyPress.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then


            Else
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Keeps the boxes filled from left to right: the second box cannot be entered while the first
    ''' is empty.
    ''' </summary>
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus

        If Len(txtCc1.Text) = 0 Then
            txtCc1.Focus()
        End If

        Exit Sub

    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(txtCc3.Text) = txtCc3.MaxLength Then
            ' The three-level account, for example '1101 0002 0003', goes to sp_NomSubSub; an
            ' unknown code clears this box.
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text

            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblSub2.Text = strCtaM123.Trim
                Me.txtCc4.Focus()

            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()

                txtCc3.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc2.Focus()
        End If

    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown

        If e.KeyCode = Keys.Return Then
            ' Enter on an empty third box offers the two-level account. A missing account clears
            ' the second box, and one with third-level subaccounts keeps focus here. An existing
            ' account without subaccounts is accepted with no message. One to three digits are
            ' zero-padded as in the second box.
            Select Case Len(txtCc3.Text)
                Case 0
                    Call Verifica_Cc()   'Verifica el nivel de movimientos de la ctacontable

                    If bolExisteNivInf = False Then
                        If bolExisteCnt = False Then
                            ' No existe la cuenta
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc2.Text = ""
                            txtCc2.Focus()
                        End If
                    Else
                        ' se tiene un nivel inferior
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                        "tiene subcuentas. ", "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc3.Focus()
                    End If

                Case 1 To 3
                    txtCc3.Text = StrDup((4 - Len(txtCc3.Text)), "0") & txtCc3.Text

                Case txtCc3.MaxLength
                    Me.txtCc4.Focus()
            End Select
        End If

    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress

        ' Same key filter as txtZon_KeyPress.
        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else
            If System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then


            Else
                e.Handled = True
            End If
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Sends focus back to the leftmost box that still needs digits. A second box that has text
    ''' while the first lacks four digits is cleared. When both earlier boxes are ready, focusing
    ''' this same box again changes nothing.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus

        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            Else
                If Len(txtCc1.Text) = 4 Then
                    txtCc2.Focus()
                Else
                    txtCc2.Text = ""
                    txtCc2.Focus()
                End If
            End If
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        End If

    End Sub



    Private Sub txtCc4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(txtCc4.Text) = txtCc4.MaxLength Then

            ' The full four-level account, 19 characters with spaces, goes to sp_NomSubSubSub. Its
            ' name is also kept in strDesc, which the subaccount and missing-account messages
            ' show.
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text

            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If Not strCtaM123 = Nothing Then
                lblSub3.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim

            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()

                txtCc4.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp

        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc3.Focus()
        End If

    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown

        If e.KeyCode = Keys.Return Then


            ' Enter on an empty fourth box checks the three-level account for fourth-level
            ' subaccounts. A full box runs Verifica_Cc, where a 16-digit account has no deeper
            ' level, so only its existence is tested.
            Select Case Len(txtCc4.Text)
                Case 0
                    Call Verifica_Cc()   'Verifica el nivel de movimientos de la ctacontable
                    If bolExisteNivInf = False Then
                        If bolExisteCnt = False Then
                            ' No existe la cuenta
                            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtCc4.Text = ""
                            txtCc4.Focus()
                        End If
                    Else
                        MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & _
                        "tiene subcuentas. ", "Cuenta contable no autorizada", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Focus()
                    End If
                Case 1 To 3
                    txtCc4.Text = StrDup((4 - Len(txtCc4.Text)), "0") & txtCc4.Text

                Case txtCc4.MaxLength
                    Call Verifica_Cc()


            End Select
        End If

    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress

        If e.KeyChar = ChrW(Keys.Return) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf System.Char.IsNumber(e.KeyChar) = True Or System.Char.IsControl(e.KeyChar) = True Then
            Call MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Focus goes to the first empty box on the left, so the fourth box can be entered only after
    ''' the first three are filled.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus

        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
        Exit Sub
    End Sub


    ''' <summary>
    ''' Takes the account picked in the catalog dialog from modClaveCnt in spaced form and cuts it
    ''' at positions 1, 6, 11 and 16. Each filled box raises its own lookup. The labels are then
    ''' cleared and refilled after Verifica_Cc. Any error is ignored, and the boxes stay as far as
    ''' they got.
    ''' </summary>
    Private Sub mniConCatCta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mniConCatCta.Click
        Try
            Dim frmCta As New frmFac_CatCtaDesMay

            frmCta.ShowDialog()

            'Se verifica si selecciono una cuenta de la consulta
            If modClaveCnt = "" Then
                Me.txtCc1.Focus()
                Exit Sub
            End If

            'Pone la cuenta seleccionada en la forma
            Me.txtCc1.Text = Mid(modClaveCnt, 1, 4)
            Me.txtCc2.Text = Mid(modClaveCnt, 6, 4)
            Me.txtCc3.Text = Mid(modClaveCnt, 11, 4)
            Me.txtCc4.Text = Mid(modClaveCnt, 16, 4)

            Call Inicializa_MensajeCuenta()

            strCtaContab = modClaveCnt

            strCtaContabX = strCtaContab
            Call Verifica_Cc()
            ' Verifica_Cc replaces strCtaContab with its own rebuilt value, so the picked account
            ' is restored from strCtaContabX.
            strCtaContab = strCtaContabX

            ' Same length rule as ValidaCtaContab, but applied to the full spaced account, so a
            ' 19-character account shows all four level names.
            Select Case Len(strCtaContab)
                Case 4
                    Call Exhibe_Mayor()
                Case 9
                    Call Exhibe_Mayor()
                    Call Exhibe_Sub1()
                Case 14
                    Call Exhibe_Mayor()
                    Call Exhibe_Sub1()
                    Call Exhibe_Sub2()
                Case 19
                    Call Exhibe_Mayor()
                    Call Exhibe_Sub1()
                    Call Exhibe_Sub2()
                    Call Exhibe_Sub3()
                Case 5, 7, 8, 10, 12, 13, 15, 17, 18
                    strCtaM123 = ""
                Case Else
                    strCtaM123 = ""
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' strNomCta must hold the full EXEC text before this call. When no row comes back,
    ''' ExecuteScalar gives Nothing, which callers treat as not found. On an error the message is
    ''' shown and strCtaM123 is set to Nothing.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()

            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)


            'Leemos la consulta
            strCtaM123 = cmdNomCta.ExecuteScalar

        Catch ex As Exception
            strCtaM123 = Nothing
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()

            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the exact spaced account from CntCat. strDesc is cleared first, so a missing account
    ''' leaves it empty. bolExisteCnt is True only after a row is read; a NULL name raises an error
    ''' that is shown, and the flag stays False.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""

        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()

            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)

            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()

            cnnBDCnt.Close()
            cnnBDCnt.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Decides from the digit count whether the account is at its last level. For example, boxes
    ''' "1101", "0002" and "0003" give strClave "110100020003" (12 digits), and Agregar_espacios
    ''' makes "1101 0002 0003". The major and first-level names are shown, and the account has
    ''' subaccounts if any 19-character catalog key starts with it.
    ''' </summary>
    Private Sub Verifica_Cc()
        'Verifica el nivel de movimientos de la estructura

        strClave = (Me.txtCc1.Text.Trim + Me.txtCc2.Text.Trim + Me.txtCc3.Text.Trim + Me.txtCc4.Text.Trim).Trim

        ' When every box is empty, nothing is looked up and both flags keep the values left by the
        ' previous check.
        If Len(strClave) = 0 Then
            Me.txtCc1.Focus()
            Exit Sub
        Else
            Call Agregar_espacios()
            Call Inicializa_MensajeCuenta()
            'Si el nivel inferior >= 1 no acepta cuenta (es decir, tiene subcuentas)
            bolExisteNivInf = True

            ' bolExisteNivInf starts as True, so digit counts other than 8, 12 and 16, including a
            ' bare four-digit major account, are treated as having subaccounts.
            Select Case Len(strClave)
                Case 8

                    ' Each level lookup borrows strCtaContab, because Leer_CtaContab reads its key
                    ' from that field, and puts the full account back through strCtaContabAnt.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)

                    Call Leer_CtaContab()

                    lblMayor.Text = strDesc

                    strCtaContab = strCtaContabAnt

                    ' For 8 digits the children are keys of 14 characters whose first 9 match, for
                    ' example "1101 0002 0001" under "1101 0002". The LEN value is sent as the
                    ' text '14', and SQL Server converts it to compare with LEN's integer result.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""

                    Call Leer_NivelInf()

                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Call Leer_NivelInf()

                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    lblMayor.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    lblSub1.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Call Leer_CtaContab()
                    lblSub2.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    ' A four-level account has no deeper level in this structure, so the
                    ' subaccount query is skipped.
                    bolExisteNivInf = False
            End Select

            ' The final lookup of the full account sets bolExisteCnt and strDesc, which callers
            ' test after the subaccount flag.
            Call Leer_CtaContab()
        End If
    End Sub
    ''' <summary>
    ''' Inserts a space after every four digits, for example "11010002" becomes "1101 0002". Counts
    ''' of 1, 2 or 4 digits are kept unchanged, and any other unlisted count leaves strCtaContab
    ''' empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        'Forma la cuenta contable con espacios entre niveles

        strClave = (Me.txtCc1.Text.Trim + Me.txtCc2.Text.Trim + Me.txtCc3.Text.Trim + Me.txtCc4.Text.Trim).Trim

        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)

            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)

            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)

            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)
        End Select
    End Sub
    Private Sub Inicializa_MensajeCuenta()
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
    End Sub
    ''' <summary>
    ''' Runs the query prepared in strNivInf and sets bolExisteNivInf to True when at least one row
    ''' comes back. On an error the flag stays False and the message is shown.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()

            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)

            darNivInf = cmdNivInf.ExecuteReader()
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()

            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Sets strCtaContab to the first box and shows the major name, blanking the label when no name
    ''' comes back. strCtaContab and strCtaM123 stay changed for the caller.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text

        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Call Leer_NomCta()

        If Not strCtaM123 = Nothing Then
            lblMayor.Text = strCtaM123.Trim
        Else
            lblMayor.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Same as Exhibe_Mayor for the first two boxes through sp_NomSub.
    ''' </summary>
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text

        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub1.Text = strCtaM123.Trim
        Else
            lblSub1.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Same as Exhibe_Mayor for the first three boxes through sp_NomSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text

        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub2.Text = strCtaM123.Trim

        Else
            lblSub2.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Same as Exhibe_Mayor for all four boxes through sp_NomSubSubSub; its label is the one
    ''' ValidaCtaContab reaches only for a 19-character account.
    ''' </summary>
    Private Sub Exhibe_Sub3()
        strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text + " " + Me.txtCc4.Text

        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If Not strCtaM123 = Nothing Then
            lblSub3.Text = strCtaM123.Trim
        Else
            lblSub3.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Returns "" when the accounting connection opens and the error message when it does not. The
    ''' Finally block closes and disposes the connection in both cases, so the test leaves nothing
    ''' open; an already open connection also gives "".
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""

            Catch Ex As Exception
                Return Ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Puts the account entry menu item into slot 1, so Autoriza_opcion can reach it by index.
    ''' </summary>
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltCtaContab
    End Sub
    Private Sub Autoriza_Opciones()
        ' For each slot, intAut is set to the position of that option's flag in modOpciones.
        ' Autoriza_opcion reads intAut and the loop variable intJ, which is why both are fields.
        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 57 : Call Autoriza_opcion()
            End Select
        Next intJ
    End Sub


    ''' <summary>
    ''' The item is enabled only when the character at position intAut of modOpciones is "1". With
    ''' intAut 57, the 57th character decides, and a shorter string gives "" from Mid, so the item
    ''' is disabled.
    ''' </summary>
    Private Sub Autoriza_opcion()
        'Checa si tiene acceso a la opción
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If
    End Sub

    Private Sub Existe_Zon2()
        Try
            bolExisteZon = False

            strZon2 = "SELECT * FROM OpeZon WHERE OpeZon_Clave = " & PreparaStr(strClave)
            cmdZon2 = New SqlCommand(strZon2, cnnBDOpeZon2)
            dapZon2.SelectCommand = New SqlCommand(strZon2, cnnBDOpeZon2)

            darZon2 = cmdZon2.ExecuteReader()
            If darZon2.HasRows Then
                bolExisteZon = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon2.Dispose()
            dapZon2.Dispose()
            darZon2.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Splits a spaced account into the boxes by its length: 4, 9, 14 or 19 characters fill one to
    ''' four boxes, and any other length leaves them all empty. Filling the boxes raises their
    ''' lookups, which overwrite strCtaContab, so the account is restored from strCtaContabX at the
    ''' end.
    ''' </summary>
    Private Sub Exhibe_CtaContab()
        strCtaContabX = strCtaContab.Trim
        Me.txtCc1.Text = "" : Me.txtCc2.Text = "" : Me.txtCc3.Text = "" : Me.txtCc4.Text = ""
        Call Inicializa_MensajeCuenta()

        Select Case Len(strCtaContabX)
            Case 4
                Me.txtCc1.Text = Mid(strCtaContabX, 1, 4)
            Case 9
                Me.txtCc1.Text = Mid(strCtaContabX, 1, 4)
                Me.txtCc2.Text = Mid(strCtaContabX, 6, 4)
            Case 14
                Me.txtCc1.Text = Mid(strCtaContabX, 1, 4)
                Me.txtCc2.Text = Mid(strCtaContabX, 6, 4)
                Me.txtCc3.Text = Mid(strCtaContabX, 11, 4)
            Case 19
                Me.txtCc1.Text = Mid(strCtaContabX, 1, 4)
                Me.txtCc2.Text = Mid(strCtaContabX, 6, 4)
                Me.txtCc3.Text = Mid(strCtaContabX, 11, 4)
                Me.txtCc4.Text = Mid(strCtaContabX, 16, 4)


        End Select
        strCtaContab = strCtaContabX
    End Sub

    ''' <summary>
    ''' Sets staCnx from the connection test and copies the result to modIntCnx, mIntCnt and the
    ''' label colors. A "0" in the tenth character of modVecCom then switches the checks off even
    ''' when the database answered. The final value is published in modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        If Not PruebaConexion_BDCnt() = "" Then
            Me.lblMsgBD.ForeColor = Color.Red
            Me.lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) + modstrBDCnt)
            staCnx = "0" : modIntCnx = 0 : mIntCnt = 0 : Me.lblBDCnt.ForeColor = Color.Red
        Else
            Me.lblMsgBD.ForeColor = Color.Blue
            Me.lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Activada.  " & Chr(13) + modstrBDCnt)
            staCnx = "1" : modIntCnx = 1 : mIntCnt = 1 : Me.lblBDCnt.ForeColor = Color.Green
        End If

        If Mid(modVecCom, 10, 1) = "0" Then
            Me.lblMsgBD.ForeColor = Color.Red
            Me.lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Inactivada.  " & Chr(13) + modstrBDCnt)
            staCnx = "0" : modIntCnx = 0 : mIntCnt = 0 : Me.lblBDCnt.ForeColor = Color.Red
        End If
        modStaCnx = staCnx
    End Sub

    Private Sub Tool_Tip1()
        ToolTip1.SetToolTip(Me.txtSel, "Clic derecho para consultar selecciones." & Chr(13) & Chr(13) & "En Tabla para Aplicación Contable: " & Chr(13) & _
        "   Selecciónes 01 a   50, están reservadas para Pólizas de Ingresos " & Chr(13) & _
        "   Selecciónes 51 a 100, están reservadas para Pólizas de Compras ")

    End Sub

End Class
