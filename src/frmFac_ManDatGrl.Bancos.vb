' Maintains the general invoicing data for banks, payment type, cities and the digital seal. On
' load it shows the logo, fills combos, reads stored parameters, checks the seal password and the
' certificate expiry, then enables either the accounting bank number or the SAT bank fields
' according to staCnx, and the payment-type box according to staCnxCxc. Bank and payment-type
' boxes accept digits only, are zero-padded on Enter or Down, and run a parameterized SQL lookup
' that fills labels and module-level fields such as mNomBcoRec and bolExisteBan. City keys pass
' through the shared modCveCiu into Leer_Ciudad. Choosing a certificate file, once bLoad is false,
' reads its serial and expiry.
Partial Public Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Load"
    ''' <summary>
    ''' The order matters: parameters must be read before the password and expiry checks, because
    ''' both read the key path, password and expiry labels. A failed check only moves focus to the
    ''' field to fix; loading continues.
    ''' </summary>
    Private Sub frmFac_ManDatGrl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Msg_Error()
        Carga_Combos()
        Leer_Parametros()
        If Not Validar_PasswordDeSelloDig() Then
            txtPsw.Focus()
        End If
        If Not Validar_Caducidad() Then
            btnCer.Focus()
        End If
        ' This first setting of txtBan.Enabled is overwritten below whenever staCnx is "0" or "1".
        If PruebaConexion_BDCnt("", "", "") = "" Then
            txtBan.Enabled = True
        Else
            txtBan.Enabled = False
        End If
        Call Conexion_a_Contabilidad()
        Call Conexion_a_Cxc()
        ' With accounting linked ("1") the bank is typed as a number and looked up in ChpBan. With
        ' "0" the SAT bank key and account are entered directly instead.
        Select Case staCnx
            Case "0"
                txtBan.Enabled = False
                txtCveBcoSat.Enabled = True
                txtCtaBcoSat.Enabled = True
            Case "1"
                txtBan.Enabled = True
                txtCveBcoSat.Enabled = False
                txtCtaBcoSat.Enabled = False
        End Select
        Select Case staCnxCxc
            Case "0"
                txtTip.Enabled = False
            Case "1"
                txtTip.Enabled = True
        End Select
        ' Until this point lblCer_TextChanged ignores label changes, so filling lblCer during load
        ' does not open and parse the certificate.
        Me.bLoad = False

        Dim cResizeForm As New claseResizeForm()
        cResizeForm.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
        Me.CenterToScreen()
        Dim cLogo As New claseLogoSierra()
        cLogo.clase_ExhibeLogo()
        ' If the second logo cannot be read, the image set at the top of Load is kept; the icon
        ' failure is likewise ignored.
        Try
            PicLogo.Image = cLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = cLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "CP Y Edo de ciudads"
    Private Sub txtCiu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiu.TextChanged
        ' The lookup fires automatically once three characters are typed, so a three-character
        ' city key needs no Enter.
        If Len(txtCiu.Text) = 3 Then
            Call Exhibe_Ciudad()
        End If
    End Sub
    Private Sub txtCiu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiu.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return Then
            Exhibe_Ciudad()
        End If
    End Sub
    ''' <summary>
    ''' Same as txtCiu but for the second city block, whose results go to the E-suffixed labels.
    ''' </summary>
    Private Sub txtCiuE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCiuE.TextChanged
        If Len(txtCiuE.Text) = 3 Then
            Call Exhibe_CiudadE()
        End If
    End Sub
    Private Sub txtCiuE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCiuE.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return Then
            Exhibe_CiudadE()
        End If
    End Sub
#End Region

#Region "   Validaciones"
    Private Sub txtPsw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return Then
            If Not Validar_PasswordDeSelloDig() Then
                Beep()
                ' Only a warning: invoicing is blocked elsewhere, and focus returns to the
                ' password box so it can be retyped.
                MessageBox.Show("El password del sello seleccionado, es erróneo" + Chr(13) +
                                "No podrá facturar...", "Password erróneo...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtPsw.Focus()
            End If
        End If
    End Sub

#Region "   Banco"
    Private Sub txtBan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            ' Blank or all-zero input (for example "00") is cleared instead of looked up.
            If Len(txtBan.Text) = 0 Or Val(txtBan.Text) = 0 Then
                txtBan.Text = ""
                txtBan.Focus()
            Else
                ' Left-pads to two digits, for example "5" becomes "05". Text already two long
                ' gets no padding.
                txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") + txtBan.Text
                ' The ChpBan lookup runs only when accounting is linked; otherwise the number is
                ' just kept.
                If staCnx = "1" Then
                    Leer_Banco()
                End If
            End If
        End If
    End Sub
    Private Sub txtBan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; KeyDown still sees Enter and
        ' does the padding and lookup. Any other non-digit, non-control key is rejected, so
        ' Backspace still works.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtBan_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBan.TextChanged
        ' Filling the box to MaxLength acts like Enter: it looks the bank up and jumps to txtSer
        ' without waiting for a key.
        If Len(txtBan.Text) = txtBan.MaxLength Then
            If staCnx = "1" Then
                Leer_Banco()
            End If
            txtSer.Focus()
        End If
    End Sub
#End Region

#Region "   Tipo pago"
    Private Sub txtTip_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTip.KeyDown
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtTip.Text) <> 0 Then
                ' Pads to three digits, for example "7" becomes "007". That reaches MaxLength, if
                ' MaxLength is 3, and so fires the lookup in TextChanged.
                txtTip.Text = StrDup(3 - Len(txtTip.Text), "0") + txtTip.Text
            Else
                txtTip.Focus()
            End If
        End If
    End Sub
    Private Sub txtTip_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTip.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtTip_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTip.TextChanged
        ' Validation runs only at full length. A miss keeps the error icon on txtTip and holds
        ' focus there until a valid type is typed.
        If Len(txtTip.Text) = txtTip.MaxLength Then
            Leer_Tip()
            If bolExisteTip Then
                ErrorProv.SetError(txtTip, "")
            Else
                Beep()
                ErrorProv.SetError(txtTip, "El tipo de abono, no existe")
                txtTip.Focus()
            End If
        End If
    End Sub
#End Region

#End Region

#Region "Leer Tablas"
    ''' <summary>
    ''' Looks up the payment type in CxcTip with a parameter, so the typed text is never spliced
    ''' into the SQL. On a match it shows column 1 and sets bolExisteTip. Label and flag are reset
    ''' first, so a miss or a failed query leaves them blank and false.
    ''' </summary>
    Private Sub Leer_Tip()
        Try
            lblTip.Text = ""
            bolExisteTip = False
            ' The connection string is set again on every call because the Finally block closes
            ' and disposes the connection after each lookup.
            cnnBDCxcTip.ConnectionString = modstrcnnBDCxc
            cnnBDCxcTip.Open()
            strTip = "SELECT * FROM CxcTip WHERE CxcTip_Tip = @Tip"
            cmdTip = New SqlClient.SqlCommand(strTip, cnnBDCxcTip)
            cmdTip.Parameters.AddWithValue("@Tip", txtTip.Text.ToString)
            dapTip.SelectCommand = New SqlClient.SqlCommand(strTip, cnnBDCxcTip)
            dapTip.SelectCommand.Parameters.AddWithValue("@Tip", txtTip.Text.ToString)
            darTip = cmdTip.ExecuteReader
            If darTip.HasRows Then
                If darTip.Read Then
                    Try
                        ' A NULL or non-string column makes GetString throw; the description is
                        ' then left empty, but the type still counts as existing.
                        lblTip.Text = darTip.GetString(1).Trim
                    Catch ex As Exception
                        lblTip.Text = ""
                    End Try
                    bolExisteTip = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdTip IsNot Nothing Then cmdTip.Dispose()
            dapTip.Dispose()
            If darTip IsNot Nothing Then darTip.Close()
            cnnBDCxcTip.Close()
            cnnBDCxcTip.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the bank row by number from ChpBan. Columns 1, 3, 4, 7 and 12 are copied by position
    ''' into the labels and into the m* fields used for the receiving bank. Only mNumBcoRec and
    ''' bolExisteBan are reset beforehand; on a miss the labels keep their previous values.
    ''' </summary>
    Private Sub Leer_Banco()
        Try
            mNumBcoRec = ""
            bolExisteBan = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = @Num"
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            cmdBan.Parameters.AddWithValue("@Num", txtBan.Text)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand.Parameters.AddWithValue("@Num", txtBan.Text)
            darBan = cmdBan.ExecuteReader
            If darBan.HasRows Then
                If darBan.Read Then
                    ' Each column is read in its own Try, so one NULL column blanks only that
                    ' value and the rest are still filled.
                    Try
                        mNomBan = darBan.GetString(1).Trim
                    Catch ex As Exception
                        mNomBan = ""
                    End Try
                    lblBco.Text = mNomBan
                    mNomBcoRec = mNomBan
                    Try
                        mCtaBan = darBan.GetString(3).Trim
                    Catch ex As Exception
                        mCtaBan = ""
                    End Try
                    lblCta.Text = mCtaBan
                    mCtaBcoRec = mCtaBan
                    Try
                        mCntBan = darBan.GetString(4).Trim
                    Catch ex As Exception
                        mCntBan = ""
                    End Try
                    lblCtaCnt.Text = mCntBan
                    Try
                        mCntBanComp = darBan.GetString(7).Trim
                    Catch ex As Exception
                        mCntBanComp = ""
                    End Try
                    lblCtaComp.Text = mCntBanComp
                    Try
                        mNumBcoRec = darBan.GetString(12).Trim
                    Catch ex As Exception
                        mNumBcoRec = ""
                    End Try
                    ' Set only after a row is read, so callers can tell a found bank from one
                    ' whose fields are all blank.
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdBan IsNot Nothing Then cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' SAT counterpart of Leer_Banco, keyed by txtCveBcoSat in OpeSatBan. The name from column 1 is
    ''' written both to the SAT-specific field and to mNomBcoRec, overwriting any accounting bank
    ''' name. The RFC comes from column 3.
    ''' </summary>
    Private Sub Leer_BancoSat()
        Try
            bolExisteBan = False
            cnnBDOpeBcoSat.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBcoSat.Open()
            strBan = "SELECT * FROM OpeSatBan WHERE OpeSatBan_Cve = @Cve"
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDOpeBcoSat)
            cmdBan.Parameters.AddWithValue("@Cve", txtCveBcoSat.Text)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDOpeBcoSat)
            dapBan.SelectCommand.Parameters.AddWithValue("@Cve", txtCveBcoSat.Text)
            darBan = cmdBan.ExecuteReader
            If darBan.HasRows Then
                If darBan.Read Then
                    Try
                        lblBcoSat.Text = darBan.GetString(1).Trim
                        mNomBcoSatRec = lblBcoSat.Text.Trim
                        mNomBcoRec = lblBcoSat.Text.Trim
                    Catch ex As Exception
                        lblBcoSat.Text = ""
                    End Try
                    Try
                        mRfcBcoRec = darBan.GetString(3).Trim
                    Catch ex As Exception
                        mRfcBcoRec = ""
                    End Try
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            If darBan IsNot Nothing Then darBan.Close()
            cnnBDOpeBcoSat.Close()
            cnnBDOpeBcoSat.Dispose()
        End Try
    End Sub
#End Region

#Region "Exhibe Ciudad"
    ''' <summary>
    ''' modCveCiu is the input and modCiu, modEdo and modPai are the outputs of Leer_Ciudad. Both
    ''' city blocks share these fields, so each copies the results right after its own call.
    ''' </summary>
    Private Sub Exhibe_Ciudad()
        modCveCiu = Me.txtCiu.Text.Trim
        Leer_Ciudad()
        Me.lblCiu.Text = modCiu.Trim
        Me.lblEdo.Text = modEdo.Trim
        Me.lblPai.Text = modPai.Trim
        Me.txtCp.Focus()
    End Sub
    Private Sub Exhibe_CiudadE()
        modCveCiu = Me.txtCiuE.Text.Trim
        Leer_Ciudad()
        Me.lblCiuE.Text = modCiu.Trim
        Me.lblEdoE.Text = modEdo.Trim
        Me.lblPaiE.Text = modPai.Trim
        Me.txtCpE.Focus()
    End Sub
#End Region

#Region "Validar Password y Caducidad"
    Private Sub btnSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSel.Click
        ' The file is opened only to confirm it can be read, then closed at once; only its path is
        ' kept.
        opfExplorador.InitialDirectory = mPathCer
        opfExplorador.Filter = "key files (*.key)|*.key"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If (stmRuta IsNot Nothing) Then
                lblSel.Text = opfExplorador.FileName.Trim
                ' Paths longer than 100 characters are refused and the label is cleared, so no
                ' over-long path reaches mFeRutSel.
                If Len(lblSel.Text.Trim) > 100 Then
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblSel.Text = ""
                    stmRuta.Close()
                    Exit Sub
                Else
                    mFeRutSel = lblSel.Text
                    stmRuta.Close()
                    If Not Validar_PasswordDeSelloDig() Then
                        'NO VALIDA QUE SEA DE SIERRA YA QUE EN CONFIGURACION SE HACE#
                        txtPsw.Focus()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the password by signing a fixed sample string with the selected key file. A
    ''' zero-length result from Cifrar is treated as a wrong password, and the error icon is set on
    ''' or cleared from txtPsw. The path and password are trimmed and stored in mFeRutSel and
    ''' mFeSelPsw as a side effect.
    ''' </summary>
    Private Function Validar_PasswordDeSelloDig() As Boolean
        mFeRutSel = Me.lblSel.Text.Trim
        mFeSelPsw = Me.txtPsw.Text.Trim
        strCadOri = "||2.0|A|1|2009-08-16T16:30:00|1|2009|ingreso|Una sola exhibición|350.00|5.25|397.25|ISP900909Q88|Industrias del Sur Poniente, S.A. de C.V.|Alvaro Obregón|37|3|Col. Roma Norte|México|Cuauhtémoc|Distrito Federal|México|06700|Pino Suarez|23|Centro|Monterrey|Monterrey|Nuevo Léon|México|95460|PENL800101AB1|Laura Pérez Núñez|Topochico|52|Jardines del Valle|Monterrey|Monterrey|Nuevo León|México|95465|10|Caja|Vasos decorados|20.00|200|1|pieza|Charola metálica|150.00|150|IVA|15.00|52.50||"
        mFeSelDig = LorvaTo.CFD.CryptoCFD.Cifrar(mFeRutSel, New System.Text.StringBuilder(mFeSelPsw), strCadOri)
        If Len(mFeSelDig) = 0 Then
            Beep()
            ErrorProv.SetError(txtPsw, "El password del sello seleccionado, es erróneo")
            Return False
        Else
            ErrorProv.SetError(txtPsw, "")
            Return True
        End If
    End Function
    ''' <summary>
    ''' lblCad must hold the year in characters 1–4, the month in 6–7 and the day from character 9
    ''' on; other text makes CInt throw. The date is valid through its last day, since only dates
    ''' before today fail.
    ''' </summary>
    Private Function Validar_Caducidad() As Boolean
        lblCad.Text = lblCad.Text.Trim
        datFecCad = DateSerial(CInt(Mid(lblCad.Text, 1, 4)), CInt(Mid(lblCad.Text, 6, 2)), CInt(Mid(lblCad.Text, 9, 3)))
        If datFecCad < Today.Date Then
            Beep()
            ErrorProv.SetError(lblCad, "Certificado Vencido")
            Return False
        Else
            ErrorProv.SetError(lblCad, "")
            Return True
        End If
    End Function
#End Region

#Region "btnCer"
    Private Sub btnCer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCer.Click
        opfExplorador.InitialDirectory = mPathCer
        opfExplorador.Filter = "cer files (*.cer)|*.cer"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = Windows.Forms.DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If (stmRuta IsNot Nothing) Then
                ' Setting lblCer here fires lblCer_TextChanged, which parses the certificate
                ' before the length check below runs.
                lblCer.Text = opfExplorador.FileName.Trim
                If Len(lblCer.Text.Trim) > 100 Then
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    lblCer.Text = ""
                    stmRuta.Close()
                Else
                    stmRuta.Close()
                    ' The expiry is checked from lblCad, not from the certificate just chosen.
                    If Not Validar_Caducidad() Then
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub lblCer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCer.TextChanged
        If Not bLoad Then
            Calcular_certificado()
        End If
    End Sub
    ''' <summary>
    ''' Fills txtNumCer and dtpFec from the certificate file named in lblCer; an empty label only
    ''' shows an error.
    ''' </summary>
    Private Sub Calcular_certificado()
        Dim fullCert As System.Security.Cryptography.X509Certificates.X509Certificate
        Dim serieFromCert As String
        Dim hexSerial As String
        Dim newSerie As String

        If Len(lblCer.Text.Trim) > 0 Then
            ErrorProv.SetError(lblCer, "")
            fullCert = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromCertFile(lblCer.Text.Trim)
            serieFromCert = fullCert.GetSerialNumberString()
            hexSerial = ""
            newSerie = ""
            ' The serial comes as hex text, and each two-digit pair becomes one character. For
            ' example, "3330" gives '3' (0x33) and then '0' (0x30), so txtNumCer shows "30".
            Do While serieFromCert.Length > 0
                hexSerial = Convert.ToChar(Convert.ToUInt32(serieFromCert.Substring(0, 2), 16)).ToString()
                newSerie = newSerie + hexSerial
                serieFromCert = serieFromCert.Substring(2, serieFromCert.Length - 2)
            Loop
            txtNumCer.Text = newSerie
            serieFromCert = fullCert.GetExpirationDateString()
            ' The expiry string is parsed with CDate, so it follows the machine's current date
            ' format.
            Me.dtpFec.Value = CDate(serieFromCert.Trim)
        Else
            Beep()
            ErrorProv.SetError(lblCer, "Debe seleccionar un certificado")
            Exit Sub
        End If
    End Sub
#End Region

End Class
