' Windows form for picking accounting-catalog accounts and assigning them to seven account slots,
' each an account/name pair stored in the OpePrm parameter row keyed '0001'. An account is chosen
' by typing four-digit segments or by picking it from a catalog dialog. On load it probes the
' accounting database, sets staCnx to "1" or "0", and fills the slot labels from OpePrm. Each
' segment box looks up its level's name with a stored procedure once full, and Verifica_Cc,
' Leer_CtaContab and Leer_NivelInf decide whether a key exists and has lower levels, handing
' results back through shared fields such as strCtaContab, strCtaM123, strDesc, bolExisteCnt and
' bolExisteNivInf. Registering only copies the account into the chosen slot's labels; Guardar
' writes all slots back in one UPDATE and mirrors them into Module1 globals. Every database helper
' opens its connection, runs one statement and closes it in Finally, so no connection stays open
' between calls.
Imports System.Data.SqlClient

''' <summary>
''' State lives in form fields shared by the handlers, so a helper's result is read from a field
''' right after the call; the only members that return values are the three Functions.
''' </summary>
Public Class frmFac_ManCtaIva
    Inherits System.Windows.Forms.Form
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection to the accounting database (modstrcnnBDCnt), used by Leer_CtaContab and the
    ''' connection probe; like the other connections here, it is closed and disposed after each use
    ''' and opened again by resetting ConnectionString.
    ''' </summary>
    Dim cnnBDCnt As New SqlClient.SqlConnection
    ''' <summary>
    ''' Connection to the operations database (modstrcnnBDOpe), used to read and update the OpePrm
    ''' row.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDCntMay As New SqlClient.SqlConnection
    Dim cnnBDCntSubCta As New SqlClient.SqlConnection
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim dasOpe As New DataSet
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim davOpe As New DataView
    Dim strOpe As String
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim dapMay As New SqlClient.SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    Dim dapSubCta As New SqlClient.SqlDataAdapter
    Dim cmdSubCta As New SqlClient.SqlCommand
    Dim dasSubCta As New DataSet
    Dim davSubCta As New DataView
    Dim datSubCta As New DataTable
    Dim strSubCta As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strDatos As String
    Dim strPrm As String
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim MsgErr(10) As String
    Dim strClaveParametros As String
    Dim intMensaje As Integer
    Private intI As Integer
    Dim respuesta As Object
    Dim bolNuevoCdx As Boolean
    ''' <summary>
    ''' Spaced account key such as "1102 0001", shared by nearly every lookup; the lookups overwrite
    ''' it, so callers that still need it afterwards save it first in strCtaContabX or
    ''' strCtaContabAnt.
    ''' </summary>
    Dim strCtaContab As String
    Dim strCtaContabX As String
    Dim strCtaContabY As String
    Dim bolExisteMay As Boolean
    Dim bolExisteSubCta As Boolean

    ''' <summary>
    ''' Separate connection used only by Leer_NivelInf.
    ''' </summary>
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cmdNomCta As New SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the EXEC text that Leer_NomCta runs during lookups, and the account name inside
    ''' Proceso_Registrar.
    ''' </summary>
    Dim strNomCta As String
    ''' <summary>
    ''' Result of the last Leer_NomCta call; Nothing or an empty string means not found, because VB
    ''' compares a Nothing string as equal to "".
    ''' </summary>
    Dim strCtaM123 As String
    ''' <summary>
    ''' Catalog name read by Leer_CtaContab (also set by txtCc4_TextChanged); used in the error
    ''' messages about account levels.
    ''' </summary>
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strNomCtaAnt As String
    ''' <summary>
    ''' "1" when the accounting interface is active and "0" when it is not; set by
    ''' Conexion_a_Contabilidad, it decides whether btnReg validates and whether Guardar writes
    ''' anything.
    ''' </summary>
    Dim staCnx As String
    ''' <summary>
    ''' True when the current key has accounts one level below it; Verifica_Cc presets it to True,
    ''' so only a 16-digit key or an empty child query clears it.
    ''' </summary>
    Dim bolExisteNivInf As Boolean
    ''' <summary>
    ''' Set by Leer_CtaContab when CntCat has a row for strCtaContab.
    ''' </summary>
    Dim bolExisteCnt As Boolean
    Dim strCtaContaba As String
    Dim strCtaContabb As String
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim darNivInf As SqlClient.SqlDataReader
    ''' <summary>
    ''' SQL text that Leer_NivelInf runs; built by Verifica_Cc.
    ''' </summary>
    Dim strNivInf As String


    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strNomMay As String
    Dim strNomSubCta As String
    ''' <summary>
    ''' Seven account/name pairs, one per cmbSel slot, staging values between the labels, the OpePrm
    ''' columns and the Module1 globals.
    ''' </summary>
    Dim strCtaIvaTra As String
    Dim strDesIvaTra As String
    Dim strCtaComDlsCli As String
    Dim strDesComDlsCli As String
    Dim strCtaIng As String
    Dim strDesIng As String
    Dim strCtaIsrRet As String
    Dim strDesIsrRet As String
    Dim strCtaIvaRet As String
    Dim strDesIvaRet As String
    Dim strCtaIvaPag As String
    Dim strDesIvaPag As String
    Dim strCtaIeps As String
    Dim strDesIeps As String
    Dim claRegSeg As New claseRegistraSeguridad
    Private Sub frmFac_ManCtaIva_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo
        Module1.modCtaContab = ""
        strClaveParametros = "0001"
        ' Order matters: Proceso_Inicializar clears the slot labels first, Conexion_a_Contabilidad
        ' sets staCnx, and Leer_Parametros then fills the labels; running the clearing step last
        ' would blank the loaded values.
        Call Proceso_Inicializar()
        Call Conexion_a_Contabilidad()
        Call Leer_Parametros()
        Me.lblNomMes.Text = Module1.modNomMes
        ' Two-digit month: "3" becomes "03" through Format; StrDup then left-pads anything still
        ' shorter than two characters.
        Module1.modMesOpe = Format(Val(Module1.modMesOpe), "00")
        Module1.modMesOpe = StrDup(2 - Len(Module1.modMesOpe.Trim), "0") + Module1.modMesOpe.Trim

        Dim fResize As New claseResizeForm
        fResize.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()
        Dim LogoSierra As New claseLogoSierra
        LogoSierra.clase_ExhibeLogo()
        ' The logo and icon are optional; the empty Catch blocks let the form open even when these
        ' assignments fail.
        Try
            Me.PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = LogoSierra.clase_icon
        Catch ex As Exception
        End Try
        Me.txtCc1.Focus()
    End Sub
    ''' <summary>
    ''' Fills the segment boxes from the account picked in frmFac_CatCtaDesMay. modClaveCnt is read
    ''' at fixed offsets 1, 6, 11 and 16, so it must be in spaced form: "1102 0001 0003" gives
    ''' "1102", "0001", "0003" and an empty fourth box. Assigning each box's Text raises its
    ''' TextChanged lookup, and the empty Catch swallows any error.
    ''' </summary>
    Private Sub mnuCatCta1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCatCta1.Click
        Try
            Dim frmNew As New frmFac_CatCtaDesMay
            frmNew.ShowDialog()
            ' An empty key means the dialog closed without a choice, so the boxes are left as they
            ' were.
            If Module1.modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If
            txtCc1.Text = Mid(Module1.modClaveCnt, 1, 4)
            txtCc2.Text = Mid(Module1.modClaveCnt, 6, 4)
            txtCc3.Text = Mid(Module1.modClaveCnt, 11, 4)
            txtCc4.Text = Mid(Module1.modClaveCnt, 16, 4)
            lblCC1.Text = ""
            strCtaContab = Module1.modClaveCnt
            ' Verifica_Cc rewrites strCtaContab, so the picked key is saved in strCtaContabX and
            ' restored for the length switch below.
            strCtaContabX = strCtaContab
            Call Verifica_Cc()
            strCtaContab = strCtaContabX
            ' Lengths 4, 9, 14 and 19 are one to four segments joined by single spaces. Each
            ' deeper case reruns the shallower lookups, so lblCC1 ends with the deepest level's
            ' name. Any other length sets strCtaM123 to empty.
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
                Case Else
                    strCtaM123 = ""
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Proceso_Inicializar()
        ' Setting the index raises SelectedIndexChanged whenever the index actually changes, which
        ' clears the entry boxes again.
        Me.cmbSel.SelectedIndex = 0
        Inicializar_CtaContab()
        Me.lblCtaIvaTra.Text = ""
        Me.lblDesIvaTra.Text = ""
        Me.lblCtaComDlsCli.Text = ""
        Me.lblDesComDlsCli.Text = ""
        Me.lblCtaIng.Text = ""
        Me.lblDesIng.Text = ""
        Me.lblCtaIsrRet.Text = ""
        Me.lblDesIsrRet.Text = ""
        Me.lblCtaIvaRet.Text = ""
        Me.lblDesIvaRet.Text = ""
        Me.lblCtaIvaPag.Text = ""
        Me.lblDesIvaPag.Text = ""
        Me.txtCc1.Focus()
    End Sub
    ''' <summary>
    ''' Reads the OpePrm row keyed '0001' and copies seven account/name pairs into the slot labels,
    ''' the staging fields and the Module1 globals. Each column has its own Try, so a NULL column,
    ''' on which GetString throws, becomes "" without skipping the columns after it. Columns are
    ''' taken by ordinal, from OpePrm members or fixed numbers, so they depend on the table's column
    ''' order. When no row exists, the labels keep what Proceso_Inicializar left.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " + PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            ' Only the first row is read; the key is expected to match one row.
            If darOpe.HasRows Then
                If darOpe.Read() Then
                    Try
                        strCtaIvaTra = darOpe.GetString(OpePrm.CtaIvaF).Trim
                    Catch ex As Exception
                        strCtaIvaTra = ""
                    End Try
                    Me.lblCtaIvaTra.Text = strCtaIvaTra
                    modCtaIvaF = strCtaIvaTra
                    Try
                        strDesIvaTra = darOpe.GetString(OpePrm.NomCtaIvaF).Trim
                    Catch ex As Exception
                        strDesIvaTra = ""
                    End Try
                    Me.lblDesIvaTra.Text = strDesIvaTra
                    modNomCtaIvaF = strDesIvaTra
                    Try
                        strCtaComDlsCli = darOpe.GetString(OpePrm.CtaComCliF).Trim
                    Catch ex As Exception
                        strCtaComDlsCli = ""
                    End Try
                    Me.lblCtaComDlsCli.Text = strCtaComDlsCli
                    modCtaComCliF = strCtaComDlsCli
                    Try
                        strDesComDlsCli = darOpe.GetString(OpePrm.NomComCliF).Trim
                    Catch ex As Exception
                        strDesComDlsCli = ""
                    End Try
                    Me.lblDesComDlsCli.Text = strDesComDlsCli
                    modNomComCliF = strDesComDlsCli
                    Try
                        strCtaIng = darOpe.GetString(OpePrm.CtaVta).Trim
                    Catch ex As Exception
                        strCtaIng = ""
                    End Try
                    Me.lblCtaIng.Text = strCtaIng
                    modCtaVta = strCtaIng
                    Try
                        strDesIng = darOpe.GetString(OpePrm.CtaVtaNom).Trim
                    Catch ex As Exception
                        strDesIng = ""
                    End Try
                    Me.lblDesIng.Text = strDesIng
                    modCtaVtaNom = strDesIng
                    Try
                        strCtaIsrRet = darOpe.GetString(126).Trim
                    Catch ex As Exception
                        strCtaIsrRet = ""
                    End Try
                    '126 Us-ISR Retenido.
                    Me.lblCtaIsrRet.Text = strCtaIsrRet
                    mCtaIsrRet = strCtaIsrRet
                    Try
                        strDesIsrRet = darOpe.GetString(127).Trim
                    Catch ex As Exception
                        strDesIsrRet = ""
                    End Try
                    Me.lblDesIsrRet.Text = strDesIsrRet
                    mNomCtaIsrRet = strDesIsrRet
                    Try
                        strCtaIvaRet = darOpe.GetString(128).Trim
                    Catch ex As Exception
                        strCtaIvaRet = ""
                    End Try
                    '128 Us-IVA Retenido.
                    Me.lblCtaIvaRet.Text = strCtaIvaRet
                    mCtaIvaRet = strCtaIvaRet
                    Try
                        strDesIvaRet = darOpe.GetString(129).Trim
                    Catch ex As Exception
                        strDesIvaRet = ""
                    End Try
                    Me.lblDesIvaRet.Text = strDesIvaRet
                    mNomCtaIvaRet = strDesIvaRet
                    Try
                        strCtaIvaPag = darOpe.GetString(152).Trim
                    Catch ex As Exception
                        strCtaIvaPag = ""
                    End Try
                    Me.lblCtaIvaPag.Text = strCtaIvaPag
                    mCtaIvaPorPag = strCtaIvaPag
                    Try
                        strDesIvaPag = darOpe.GetString(153).Trim
                    Catch ex As Exception
                        strDesIvaPag = ""
                    End Try
                    Me.lblDesIvaPag.Text = strDesIvaPag
                    mNomCtaIvaPorPag = strDesIvaPag
                    Try
                        strCtaIeps = darOpe.GetString(159).Trim
                    Catch ex As Exception
                        strCtaIeps = ""
                    End Try
                    Me.lblCtaIeps.Text = strCtaIeps
                    mCtaIeps = strCtaIeps
                    Try
                        strDesIeps = darOpe.GetString(160).Trim
                    Catch ex As Exception
                        strDesIeps = ""
                    End Try
                    Me.lblDesIeps.Text = strDesIeps
                    mNomCtaIeps = strDesIeps
                End If
            End If
        Catch ex As Exception
            ' Catches connection or query failures; the per-column Try blocks handle bad column
            ' values.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader field is still Nothing when Open or ExecuteReader failed on the first
            ' call, hence the check before Close.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos, which the caller must set first, as a single non-query on the operations
    ''' database. Errors are shown with Err.Number and Err.Description and are not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " + Err.Description, _
                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Saves the seven slots. With the interface active (staCnx "1") it copies each label into its
    ''' staging field and Module1 global, then writes all 14 OpePrm columns of row '0001' in one
    ''' UPDATE. Otherwise it blanks the globals and returns without touching the database.
    ''' PreparaStr turns a blank label into SQL NULL, so a cleared slot is stored as NULL.
    ''' </summary>
    Private Sub Grabar_parametros()

        If staCnx = "1" Then
            Try
                strCtaIvaTra = Me.lblCtaIvaTra.Text.Trim
            Catch ex As Exception
                strCtaIvaTra = ""
            End Try
            Module1.modCtaIvaF = strCtaIvaTra
            Try
                strDesIvaTra = Me.lblDesIvaTra.Text.Trim
            Catch ex As Exception
                strDesIvaTra = ""
            End Try
            Module1.modNomCtaIvaF = strDesIvaTra
            Try
                strCtaComDlsCli = Me.lblCtaComDlsCli.Text.Trim
            Catch ex As Exception
                strCtaComDlsCli = ""
            End Try
            Module1.modCtaComCliF = strCtaComDlsCli
            Try
                strDesComDlsCli = Me.lblDesComDlsCli.Text.Trim
            Catch ex As Exception
                strDesComDlsCli = ""
            End Try
            Module1.modNomComCliF = strDesComDlsCli
            Try
                strCtaIng = Me.lblCtaIng.Text.Trim
            Catch ex As Exception
                strCtaIng = ""
            End Try
            Module1.modCtaVta = strCtaIng
            Try
                strDesIng = Me.lblDesIng.Text.Trim
            Catch ex As Exception
                strDesIng = ""
            End Try
            Module1.modCtaVtaNom = strDesIng
            Try
                strCtaIsrRet = Me.lblCtaIsrRet.Text.Trim
            Catch ex As Exception
                strCtaIsrRet = ""
            End Try
            Module1.mCtaIsrRet = strCtaIsrRet
            Try
                strDesIsrRet = Me.lblDesIsrRet.Text.Trim
            Catch ex As Exception
                strDesIsrRet = ""
            End Try
            Module1.mNomCtaIsrRet = strDesIsrRet
            Try
                strCtaIvaRet = Me.lblCtaIvaRet.Text.Trim
            Catch ex As Exception
                strCtaIvaRet = ""
            End Try
            Module1.mCtaIvaRet = strCtaIvaRet
            Try
                strDesIvaRet = Me.lblDesIvaRet.Text.Trim
            Catch ex As Exception
                strDesIvaRet = ""
            End Try
            Module1.mNomCtaIvaRet = strDesIvaRet
            Try
                strCtaIvaPag = Me.lblCtaIvaPag.Text.Trim
            Catch ex As Exception
                strCtaIvaPag = ""
            End Try
            Module1.mCtaIvaPorPag = strCtaIvaPag
            Try
                strDesIvaPag = Me.lblDesIvaPag.Text.Trim
            Catch ex As Exception
                strDesIvaPag = ""
            End Try
            Module1.mNomCtaIvaPorPag = strDesIvaPag
            Try
                strCtaIeps = Me.lblCtaIeps.Text.Trim
            Catch ex As Exception
                strCtaIeps = ""
            End Try
            Module1.mCtaIeps = strCtaIeps
            Try
                strDesIeps = Me.lblDesIeps.Text.Trim
            Catch ex As Exception
                strDesIeps = ""
            End Try
            Module1.mNomCtaIeps = strDesIeps
        Else
            ' Interface inactive: the globals are emptied so other code sees no accounts, and the
            ' Exit Sub skips the UPDATE.
            Module1.modCtaIvaF = ""
            Module1.modNomCtaIvaF = ""
            Module1.modCtaComCliF = ""
            Module1.modNomComCliF = ""
            Module1.modCtaVta = ""
            Module1.modCtaVtaNom = ""
            Module1.mCtaIsrRet = ""
            Module1.mNomCtaIsrRet = ""
            Module1.mCtaIvaRet = ""
            Module1.mNomCtaIvaRet = ""
            Module1.mCtaIvaPorPag = ""
            Module1.mNomCtaIvaPorPag = ""
            Module1.mCtaIeps = ""
            Module1.mNomCtaIeps = ""
            Exit Sub
        End If

        Try
            strClave = "0001"
            ' Example: a label holding "1102 0001" produces OpePrm_CtaIvaF = '1102 0001', and an
            ' empty name label produces OpePrm_IvaNomF = NULL.
            strPrm = "UPDATE OpePrm SET OpePrm_CtaIvaF = " + PreparaStr(modCtaIvaF) + _
                " ,OpePrm_IvaNomF = " + PreparaStr(modNomCtaIvaF) + _
                " ,OpePrm_CtaComCli = " + PreparaStr(modCtaComCliF) + _
                " ,OpePrm_NomComCli = " + PreparaStr(modNomComCliF) + _
                " ,OpePrm_CtaVta = " + PreparaStr(modCtaVta) + _
                " ,OpePrm_CtaVtaNom = " + PreparaStr(modCtaVtaNom) + _
                " ,OpePrm_CtaIsrRet= " + PreparaStr(mCtaIsrRet) + _
                " ,OpePrm_NomCtaIsrRet = " + PreparaStr(mNomCtaIsrRet) + _
                " ,OpePrm_CtaIvaRet = " + PreparaStr(mCtaIvaRet) + _
                " ,OpePrm_NomCtaIvaRet = " + PreparaStr(mNomCtaIvaRet) + _
                " ,OpePrm_CtaIvaPorPag = " + PreparaStr(mCtaIvaPorPag) + _
                " ,OpePrm_NomCtaIvaPorPag = " + PreparaStr(mNomCtaIvaPorPag) + _
                " ,OpePrm_CtaIeps = " + PreparaStr(mCtaIeps) + _
                " ,OpePrm_NomCtaIeps = " + PreparaStr(mNomCtaIeps) + _
                " WHERE OpePrm_Cve = " + PreparaStr("0001")
            Me.dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' Actualiza_datos executes whatever is in strDatos, so the finished statement is
            ' copied there before the call.
            strDatos = strPrm
            Call Actualiza_datos()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs once the box reaches MaxLength, whether typed or set by code. It looks up the major
    ''' account name with sp_NomMayor, then either shows the name and moves on or reports the
    ''' missing account and selects the text for retyping.
    ''' </summary>
    Private Sub txtCc1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1.TextChanged
        If Len(Me.txtCc1.Text) = Me.txtCc1.MaxLength Then
            strCtaContab = Me.txtCc1.Text
            strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
            Call Leer_NomCta()
            ' On a String, <> Nothing is a string comparison, so an empty result counts as not
            ' found just like Nothing.
            If strCtaM123 <> Nothing Then
                Me.lblCC1.Text = strCtaM123.Trim
                Me.txtCc2.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtCc1.SelectAll()
                Me.txtCc1.Focus()
            End If
        End If
    End Sub
    Private Sub txtCc1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1.KeyDown
        ' Enter or Down advances only when four characters are present; otherwise focus stays.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(Me.txtCc1.Text) = 4 Then
                Me.txtCc2.Focus()
            Else
                Me.txtCc1.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Swallows Enter, Tab and Escape (Chr 13, 9, 27) so they insert nothing and don't beep. Digits
    ''' and other control keys such as Backspace pass through, and everything else is rejected.
    ''' Char.IsNumber also accepts non-ASCII numeric characters.
    ''' </summary>
    Private Sub txtCc1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' When the box is full, builds the two-segment key "XXXX YYYY" and looks up its name with
    ''' sp_NomSub.
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged
        If Len(Me.txtCc2.Text) = Me.txtCc2.MaxLength Then
            strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text
            strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If strCtaM123 <> Nothing Then
                Me.lblCC1.Text = strCtaM123.Trim
                Me.txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing raises TextChanged again with length 0, which is below MaxLength, so
                ' the lookup does not repeat.
                Me.txtCc2.Text = ""
                Me.txtCc2.SelectAll()
                Me.txtCc2.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Enter on an empty second segment means the user stopped at a major account, which is
    ''' refused; Leer_CtaContab with the four-digit key fetches its name for the message. A short
    ''' entry is left-padded, so "7" becomes "0007", and that assignment raises TextChanged, whose
    ''' lookup runs once the box is full. A full entry moves focus to txtCc3.
    ''' </summary>
    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLen As Integer
            intLen = Len(Me.txtCc2.Text)
            If intLen = 0 Then
                strCtaContab = Me.txtCc1.Text
                Call Leer_CtaContab()
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " + _
                                Chr(13) + "La cuenta " + Me.txtCc1.Text + " " + strDesc + Chr(13) + _
                                "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtCc2.Focus()
            Else
                If intLen = 1 Or intLen = 2 Or intLen = 3 Then
                    Me.txtCc2.Text = StrDup(4 - Len(Me.txtCc2.Text), "0") + Me.txtCc2.Text
                Else
                    If intLen = Me.txtCc2.MaxLength Then
                        Me.txtCc3.Focus()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        ' KeyPress suppresses Escape, but KeyUp still fires, so Up or Escape steps back one box.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc1.Focus()
        End If
    End Sub
    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps entry left to right: the second segment can't take focus while the first is empty.
        If Len(Me.txtCc1.Text) = 0 Then
            Me.txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' When the box is full, builds the three-segment key and looks up its name with sp_NomSubSub.
    ''' </summary>
    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged
        If Len(Me.txtCc3.Text) = Me.txtCc3.MaxLength Then
            strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If strCtaM123 <> Nothing Then
                Me.lblCC1.Text = strCtaM123.Trim
                Me.txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtCc3.Text = ""
                Me.txtCc3.SelectAll()
                Me.txtCc3.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' On an empty third segment, Verifica_Cc checks the two-segment key. Example: "1102" + "0001"
    ''' gives "11020001" (8 digits), which becomes strCtaContab "1102 0001", and its children are
    ''' keys of length 14 starting with it. If children exist, the user must go deeper. If there are
    ''' none and CntCat has no row, the second segment is cleared. If there are none and the row
    ''' exists, nothing is shown and the key stands.
    ''' </summary>
    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLen As Integer
            intLen = Len(Me.txtCc3.Text)
            If intLen = 0 Then ' Enter nulo
                Call Verifica_Cc()
                If Not bolExisteNivInf Then
                    If Not bolExisteCnt Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtCc2.Text = ""
                        Me.txtCc2.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + _
                        "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + _
                        "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtCc3.Focus()
                End If
            Else
                If intLen = 1 Or intLen = 2 Or intLen = 3 Then
                    Me.txtCc3.Text = StrDup(4 - Len(Me.txtCc3.Text), "0") + Me.txtCc3.Text
                Else
                    If intLen = Me.txtCc3.MaxLength Then
                        Me.txtCc4.Focus()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Exit Sub
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc2.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Sends focus back to the first box that needs input: txtCc1 when it is empty, otherwise
    ''' txtCc2 when txtCc2 is empty or txtCc1 isn't four characters, clearing txtCc2 in the second
    ''' case.
    ''' </summary>
    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        If Len(Me.txtCc2.Text) = 0 Then
            If Len(Me.txtCc1.Text) = 0 Then
                Me.txtCc1.Focus()
            Else
                If Len(Me.txtCc1.Text) = 4 Then
                    Me.txtCc2.Focus()
                Else
                    Me.txtCc2.Text = ""
                    Me.txtCc2.Focus()
                End If
            End If
        Else
            If Len(Me.txtCc1.Text) = 4 Then
                Me.txtCc3.Focus()
            Else
                Me.txtCc2.Text = ""
                Me.txtCc2.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When the box is full, looks up the four-segment key with sp_NomSubSubSub and also keeps the
    ''' name in strDesc for later messages.
    ''' </summary>
    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged
        If Len(Me.txtCc4.Text) = Me.txtCc4.MaxLength Then
            strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text + " " + Me.txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
            Call Leer_NomCta()
            If strCtaM123 <> Nothing Then
                Me.lblCC1.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.txtCc4.Text = ""
                Me.txtCc4.SelectAll()
                Me.txtCc4.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' On an empty fourth segment, Verifica_Cc checks the three-segment key (12 digits) for
    ''' children of length 19. A full fourth segment runs Verifica_Cc on 16 digits, which clears
    ''' bolExisteNivInf because a four-segment key is the deepest level, and reads its CntCat row.
    ''' </summary>
    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Dim intLen As Integer
            intLen = Len(Me.txtCc4.Text)
            If intLen = 0 Then ' Enter nulo
                Call Verifica_Cc()
                If Not bolExisteNivInf Then
                    If Not bolExisteCnt Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                            "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.txtCc4.Text = ""
                        Me.txtCc4.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." + Chr(13) + _
                        "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + _
                        "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.txtCc4.Focus()
                End If
            Else
                ' Left-pads short entries to four digits, so "12" becomes "0012".
                If intLen = 1 Or intLen = 2 Or intLen = 3 Then
                    Me.txtCc4.Text = StrDup(4 - Len(Me.txtCc4.Text), "0") + Me.txtCc4.Text
                Else
                    If intLen = Me.txtCc4.MaxLength Then
                        Call Verifica_Cc()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                ' Allowed keys are forwarded to the form's OnKeyPress, which raises the form's own
                ' KeyPress event; the other boxes simply return at this point.
                MyBase.OnKeyPress(e)
            Else
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Me.txtCc3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Redirects only when txtCc3 is empty, to the earliest empty box before it; it doesn't check
    ''' that the filled boxes are complete.
    ''' </summary>
    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        If Len(Me.txtCc3.Text) = 0 Then
            If Len(Me.txtCc2.Text) = 0 Then
                If Len(Me.txtCc1.Text) = 0 Then
                    Me.txtCc1.Focus()
                Else
                    Me.txtCc2.Focus()
                End If
            Else
                Me.txtCc3.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs strNomCta, an EXEC of one of the four name procedures built by the caller, against the
    ''' accounting database and leaves the first column of the first row in strCtaM123.
    ''' </summary>
    Private Sub Leer_NomCta()
        Try
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlClient.SqlCommand(strNomCta, cnnBDCntNomCta)
            ' ExecuteScalar returns Nothing when the procedure yields no row. If the call throws,
            ' the Catch resets strCtaM123, so the lookup reads as not found.
            strCtaM123 = CStr(cmdNomCta.ExecuteScalar)
        Catch ex As Exception
            ' The message is shown as well, so a failed lookup is visible and not only a not-found
            ' result.
            strCtaM123 = Nothing
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up strCtaContab in CntCat: bolExisteCnt says whether a row was found, and strDesc
    ''' takes the trimmed second column (ordinal 1). strDesc is cleared before the Try, so it stays
    ''' empty on a missing row or an error.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " + PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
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
    ''' Validates the segments as one key. strClave joins the trimmed boxes with no separators,
    ''' Agregar_espacios rebuilds the spaced key in strCtaContab, and the digit count picks the
    ''' level. For 8 and 12 digits it shows the parent names and queries for children one level
    ''' down; 16 digits is the deepest level, so bolExisteNivInf is cleared. Any other count,
    ''' including 4, leaves bolExisteNivInf True.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = Me.txtCc1.Text.Trim + Me.txtCc2.Text.Trim + Me.txtCc3.Text.Trim + Me.txtCc4.Text.Trim
        strClave = strClave.Trim
        If Len(strClave) <> 0 Then
            Call Agregar_espacios()
            Me.lblCC1.Text = ""
            'NO PUEDE HABER SUBCUENTAS A UN NIVEL DE CUENTA DE DETALLE
            bolExisteNivInf = True
            Select Case Len(strClave)

                Case 8
                    ' Leer_CtaContab works on strCtaContab, so the full key is saved in
                    ' strCtaContabAnt, replaced by the parent key, and restored before the child
                    ' query.
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Children of "1102 0001" are keys whose first 9 characters match it and whose
                    ' length is 14, that is, exactly one more segment.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " + PreparaStr(strCtaContab) + _
                        " AND LEN(CntCat_Clave)= " + PreparaStr("14") + ""
                    Call Leer_NivelInf()
                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    ' Each parent lookup overwrites lblCC1, so the label ends with the deepest
                    ' parent's name.
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " + PreparaStr(strCtaContab) + _
                       " AND LEN(CntCat_Clave)= " + PreparaStr("19") + ""
                    Call Leer_NivelInf()
                Case 16
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Call Leer_CtaContab()
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                    Call Leer_CtaContab()
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4) + " " + Mid(strCtaContab, 11, 4)
                    Call Leer_CtaContab()
                    Me.lblCC1.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False
            End Select
            ' Runs after the Select for every length, so bolExisteCnt and strDesc describe the
            ' full key and not a parent.
            Call Leer_CtaContab()
        Else
            Me.txtCc1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Turns the digit string into the spaced catalog key in strCtaContab: 8 digits "11020001"
    ''' become "1102 0001", and 16 digits become four groups. Lengths 1, 2 and 4 keep the first four
    ''' digits at most; any other length (3, 5–7, 9–11, 13–15) leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        strClave = Me.txtCc1.Text.Trim + Me.txtCc2.Text.Trim + Me.txtCc3.Text.Trim + Me.txtCc4.Text.Trim
        strClave = strClave.Trim
        strCtaContab = ""
        Select Case Len(strClave)
            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case 8
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4)
            Case 12
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4)
            Case 16
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4) + " " + Mid(strClave, 13, 4)

        End Select
    End Sub
    ''' <summary>
    ''' Runs strNivInf on its own connection and sets bolExisteNivInf when any row comes back; the
    ''' rows themselves are not read. The flag is cleared first, so an error, which is shown in a
    ''' message, leaves it False.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand = New SqlClient.SqlCommand(strNivInf, cnnBDCnt2)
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
    ''' Shows the name of the level built from the boxes, or blanks lblCC1. The four Exhibe_*
    ''' methods differ only in how many segments they join and which procedure they call, and each
    ''' one overwrites strCtaContab and strCtaM123.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = Me.txtCc1.Text
        strNomCta = "EXEC sp_NomMayor " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            Me.lblCC1.Text = strCtaM123.Trim
        Else
            Me.lblCC1.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub1()
        strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text
        strNomCta = "EXEC sp_NomSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            Me.lblCC1.Text = strCtaM123.Trim
        Else
            Me.lblCC1.Text = ""
        End If

    End Sub
    Private Sub Exhibe_Sub2()
        strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            Me.lblCC1.Text = strCtaM123.Trim
        Else
            Me.lblCC1.Text = ""
        End If
    End Sub
    Private Sub Exhibe_Sub3()
        strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text + " " + Me.txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub " + PreparaStr(strCtaContab)
        Call Leer_NomCta()
        If strCtaM123 <> Nothing Then
            Me.lblCC1.Text = strCtaM123.Trim
        Else
            Me.lblCC1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Used by btnReg_Click. It joins the segments with spaces and trims, so empty trailing boxes
    ''' leave no separators; the length then decides how many Exhibe_* lookups run, and strCtaM123
    ''' from the last one decides whether the key exists. Verifica_Cc then refuses a key that has
    ''' lower levels. It returns True, and sets bolExisteRegistro, only when both checks pass.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text
        strCtaContab = strCtaContab.Trim
        ' Example: "1102", "0001" and an empty third box give "1102 0001 ", which trims to 9
        ' characters, so the major and first sub-level lookups run.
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
            Case Else
                strCtaM123 = ""
        End Select
        ' An empty string also matches Nothing here, so both the Case Else and a failed lookup end
        ' in this message.
        If strCtaM123 = Nothing Then
            MessageBox.Show("No existe la cuenta contable " + strCtaContab, _
                "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolExisteRegistro = False
            Return False
        End If
        Call Verifica_Cc()
        If bolExisteNivInf Then
            MessageBox.Show("Sólo se permiten cuentas contables de último nivel." + Chr(13) + _
                "La cuenta " + Chr(13) + strCtaContab + " " + strDesc + Chr(13) + _
                "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            bolExisteRegistro = False
            Return False
        End If

        bolExisteRegistro = True
        Return True
    End Function
    ''' <summary>
    ''' Builds a SQL literal: a blank value becomes an unquoted NULL, and anything else has its
    ''' apostrophes doubled and is trimmed and wrapped in quotes, so "O'Neil " becomes 'O''Neil'.
    ''' Callers must pass a non-Nothing string, since Trim on Nothing throws.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" + strValor.Trim + "'"
        End If
    End Function
    ''' <summary>
    ''' Probes the accounting database. It returns "" when the connection is already open or opens
    ''' now, and the exception message otherwise; the Finally runs before either Return, so cnnBDCnt
    ''' is closed and disposed after a probe.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Sets staCnx from the probe and publishes it to modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + Chr(13) + _
                                "Con conexión a la Base de Datos.")
            staCnx = "1"
        End If
        ' A "0" in the 10th character of modVecFac forces the interface off even after a
        ' successful probe, and the message says it was switched off by hand.
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "La conexión a la Base de Datos está " + Chr(13) + _
                                "inactivada en forma manual." + Chr(13) + _
                                "Opción en parámetros.")
            staCnx = "0"
        End If

        modStaCnx = staCnx
    End Sub

    Private Sub cmbSel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSel.SelectedIndexChanged
        ' Switching slots discards any half-typed account.
        Call Inicializar_CtaContab()
    End Sub

    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        ' With the accounting interface on, only an existing last-level account is registered.
        If staCnx = "1" AndAlso ValidaCtaContab() = False Then Exit Sub
        Call Proceso_Registrar()
    End Sub

    ''' <summary>
    ''' Copies the typed account and the name in lblCC1 into the row chosen in cmbSel. The catalog
    ''' check is btnReg_Click's, and nothing is stored until Guardar. Trim drops the separators left by
    ''' empty trailing segments: "1102 0001  " becomes "1102 0001".
    ''' </summary>
    Private Sub Proceso_Registrar()
        Try
            strCtaContab = Me.txtCc1.Text + " " + Me.txtCc2.Text + " " + Me.txtCc3.Text + " " + Me.txtCc4.Text
            strCtaContab = strCtaContab.Trim
        Catch ex As Exception
            strCtaContab = ""
        End Try
        Try
            strNomCta = Me.lblCC1.Text.Trim
        Catch ex As Exception
            strNomCta = ""
        End Try
        ' Indexes 0 to 6 map to the seven label pairs in the same order as the OpePrm columns; any
        ' other index changes no label, but the entry is still cleared below.
        Select Case Me.cmbSel.SelectedIndex
            Case 0
                Me.lblCtaIvaTra.Text = strCtaContab
                Me.lblDesIvaTra.Text = strNomCta
            Case 1
                Me.lblCtaComDlsCli.Text = strCtaContab
                Me.lblDesComDlsCli.Text = strNomCta
            Case 2
                Me.lblCtaIng.Text = strCtaContab
                Me.lblDesIng.Text = strNomCta
            Case 3
                Me.lblCtaIsrRet.Text = strCtaContab
                Me.lblDesIsrRet.Text = strNomCta
            Case 4
                Me.lblCtaIvaRet.Text = strCtaContab
                Me.lblDesIvaRet.Text = strNomCta
            Case 5
                Me.lblCtaIvaPag.Text = strCtaContab
                Me.lblDesIvaPag.Text = strNomCta
            Case 6
                Me.lblCtaIeps.Text = strCtaContab
                Me.lblDesIeps.Text = strNomCta
        End Select
        Call Inicializar_CtaContab()
        Me.txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Clearing a box raises its TextChanged with empty text, which is below MaxLength, so no
    ''' lookup or error message runs.
    ''' </summary>
    Private Sub Inicializar_CtaContab()
        Me.txtCc1.Text = ""
        Me.txtCc2.Text = ""
        Me.txtCc3.Text = ""
        Me.txtCc4.Text = ""
        Me.lblCC1.Text = ""
        Me.txtCc1.Focus()
    End Sub


    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Call Inicializar_CtaContab()
        Me.txtCc1.Focus()
    End Sub

    ''' <summary>
    ''' Saves the slots, records an activity of type "M" that names modCtaIvaF through
    ''' Registra_seguridad, then closes the form. When staCnx isn't "1", Grabar_parametros writes
    ''' nothing and blanks modCtaIvaF, so the recorded text ends with an empty account. Exceptions
    ''' are swallowed, and one thrown before Close leaves the form open.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Grabar_parametros()
            strTipo = "M"
            strActividad = "Modificación: Cuenta de Iva. " + modCtaIvaF
            Registra_seguridad()
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub
End Class
