' Loads the single OpePrm row with key "0001" into this form's controls and module-level
' variables, and writes the edited values back to that row. Leer_Parametros reads the row through
' a data reader and copies each column into a variable and its matching control, falling back to
' an empty string, zero or today's date whenever one column cannot be read. Grabar_parametros goes
' the other way: it collects the control values into the same variables, builds an UPDATE with
' PreparaStr quoting, and passes it to Actualiza_datos through strDatos. Leer_Parametros and
' Actualiza_datos each open cnnBDOpe and close and dispose it before returning, so the connection
' must be closed when either is called. dtpFec_ValueChanged keeps lblCad in step with the picked
' date, and lblCad is the date text that Grabar_parametros saves.
Option Strict Off
Option Explicit On
Partial Public Class frmFac_ManDatGrl
    Inherits System.Windows.Forms.Form
#Region "Leer parámetros"
    ''' <summary>
    ''' Fills the form from row "0001". bolExisteRegistro ends True only if the row exists and every
    ''' step of the copy finished without an uncaught error, so a caller can tell a loaded row from
    ''' a missing or failed one.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            ' Cleared first so that an absent row, a failed open or a failed copy all leave it
            ' False.
            bolExisteRegistro = False
            With cnnBDOpe
                .ConnectionString = modstrcnnBDOpe
                .Open()
            End With
            ' PreparaStr wraps the key in single quotes, so the key is compared as text.
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapPrm.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' The reader is forward-only and only its first row is read; any further rows with the
            ' same key are ignored.
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        strEmp = modNombreEmpresa.Trim
                        ' Each column has its own Try because GetString throws when the column
                        ' holds NULL or a non-string type. A bad value then blanks only that one
                        ' field instead of stopping the whole load.
                        Try
                            strDom = darPrm.GetString(OpePrm.Dom).Trim
                        Catch ex As Exception
                            strDom = ""
                        End Try
                        Try
                            strCol = darPrm.GetString(OpePrm.Col).Trim
                        Catch ex As Exception
                            strCol = ""
                        End Try
                        Try
                            strCiu = darPrm.GetString(OpePrm.Ciu).Trim
                        Catch ex As Exception
                            strCiu = ""
                        End Try
                        Try
                            strRfc = darPrm.GetString(OpePrm.Rfc).Trim
                        Catch ex As Exception
                            strRfc = ""
                        End Try
                        Try
                            ' The control is filled first and the variable is then taken from its
                            ' trimmed text, so the two always agree.
                            txtSer.Text = darPrm.GetString(OpePrm.mFeSer).Trim
                        Catch ex As Exception
                            txtSer.Text = ""
                        End Try
                        mFeSer = txtSer.Text.Trim
                        Try
                            lblSel.Text = darPrm.GetString(OpePrm.mFeRutSel).Trim
                        Catch ex As Exception
                            lblSel.Text = ""
                        End Try
                        mFeRutSel = lblSel.Text.Trim
                        Try
                            txtPsw.Text = darPrm.GetString(OpePrm.mFeSelPsw).Trim
                        Catch ex As Exception
                            txtPsw.Text = ""
                        End Try
                        mFeSelPsw = txtPsw.Text.Trim
                        Try
                            lblCer.Text = darPrm.GetString(OpePrm.mFeRutCer).Trim
                        Catch ex As Exception
                            lblCer.Text = ""
                        End Try
                        mFeRutCer = lblCer.Text.Trim
                        Try
                            txtNumCer.Text = darPrm.GetString(OpePrm.mFeNumCer).Trim
                        Catch ex As Exception
                            txtNumCer.Text = ""
                        End Try
                        mFeNumCer = txtNumCer.Text.Trim
                        Try
                            strCad = darPrm.GetString(OpePrm.mFeCadCer).Trim
                        Catch ex As Exception
                            strCad = ""
                        End Try
                        ' The stored text is read as year in characters 1–4, month in 6–7 and day
                        ' in 9–10, the same layout that dtpFec_ValueChanged writes into lblCad.
                        ' Empty, short or non-numeric text fails the conversion and the date falls
                        ' back to today. DateSerial rolls an out-of-range month or day over into
                        ' the next period rather than failing.
                        Try
                            intAno = Mid(strCad, 1, 4)
                            intMes = Mid(strCad, 6, 2)
                            intDia = Mid(strCad, 9, 2)
                            datFec = DateSerial(intAno, intMes, intDia)
                        Catch ex As Exception
                            datFec = Today.Date
                        End Try
                        ' When the value changes, setting dtpFec.Value raises dtpFec_ValueChanged,
                        ' which rewrites lblCad. After the fallback, lblCad therefore shows
                        ' today's date and not the stored text, while mFeCadCer keeps the stored
                        ' text.
                        dtpFec.Value = datFec
                        mFeCadCer = strCad.Trim
                        Try
                            mFeNumApr = darPrm.GetString(OpePrm.mFeNumApr).Trim
                        Catch ex As Exception
                            mFeNumApr = ""
                        End Try
                        Try
                            mFeAnoApr = darPrm.GetString(OpePrm.mFeAnoApr).Trim
                        Catch ex As Exception
                            mFeAnoApr = ""
                        End Try
                        Try
                            modNum = darPrm.GetString(OpePrm.Num).Trim
                        Catch ex As Exception
                            modNum = ""
                        End Try
                        strNum = modNum
                        Try
                            modCodPos = darPrm.GetString(OpePrm.Cod_Pos).Trim
                        Catch ex As Exception
                            modCodPos = ""
                        End Try
                        strCp = modCodPos
                        Try
                            modMun = darPrm.GetString(OpePrm.mun).Trim
                        Catch ex As Exception
                            modMun = ""
                        End Try
                        strMun = modMun
                        ' Leer_Ciudad runs in the same Try, so a failure there also clears the
                        ' city, state and country values, not just the key.
                        Try
                            strCveCiu = darPrm.GetString(OpePrm.CveCiu).Trim
                            modCveCiu = strCveCiu
                            Leer_Ciudad()
                        Catch ex As Exception
                            modCveCiu = ""
                            strCveCiu = ""
                            modCiu = ""
                            modEdo = ""
                            modPai = ""
                            strEdo = ""
                            strPai = ""
                        End Try
                        ' Runs on both the success and the failure path, copying whatever
                        ' Leer_Ciudad or the Catch left in modEdo and modPai.
                        strEdo = modEdo
                        strPai = modPai
                        lblEmp.Text = strEmp
                        txtDom.Text = strDom
                        txtCol.Text = strCol
                        txtCiu.Text = modCveCiu
                        txtRfc.Text = strRfc
                        txtNum.Text = strNum
                        txtCp.Text = strCp
                        lblCiu.Text = modCiu.Trim
                        txtMun.Text = strMun
                        lblEdo.Text = strEdo
                        lblPai.Text = strPai
                        Try
                            ' The control keeps the untrimmed value, while mLugExp below gets the
                            ' trimmed one.
                            txtLugExp.Text = darPrm.GetString(OpePrm.LugExp)
                        Catch ex As Exception
                            txtLugExp.Text = ""
                        End Try
                        mLugExp = txtLugExp.Text.Trim
                        Try
                            mDomExe = darPrm.GetString(OpePrm.mDomExe).Trim
                        Catch ex As Exception
                            mDomExe = ""
                        End Try
                        txtDomE.Text = mDomExe
                        Try
                            mNumExe = darPrm.GetString(OpePrm.mNumExe).Trim
                        Catch ex As Exception
                            mNumExe = ""
                        End Try
                        txtNumE.Text = mNumExe
                        Try
                            mColExe = darPrm.GetString(OpePrm.mColExe).Trim
                        Catch ex As Exception
                            mColExe = ""
                        End Try
                        txtColE.Text = mColExe
                        Try
                            mExpEn = darPrm.GetString(OpePrm.mExpEn).Trim
                        Catch ex As Exception
                            mExpEn = ""
                        End Try
                        txtCiuE.Text = mExpEn
                        ' Exhibe_CiudadE is called only after txtCiuE holds the key. The three
                        ' labels it leaves are then read back as the city, state and country
                        ' values.
                        Exhibe_CiudadE()
                        mCiuExe = lblCiuE.Text.Trim
                        mEdoExe = lblEdoE.Text.Trim
                        mPaiExe = lblPaiE.Text.Trim
                        Try
                            mCpExe = darPrm.GetString(OpePrm.mCpExe).Trim
                        Catch ex As Exception
                            mCpExe = ""
                        End Try
                        txtCpE.Text = mCpExe
                        Try
                            mMunExe = darPrm.GetString(OpePrm.mMunExe).Trim
                        Catch ex As Exception
                            mMunExe = ""
                        End Try
                        txtMunE.Text = mMunExe
                        Try
                            ' The stored integer is used directly as a list position in the combo
                            ' box below.
                            mintRegFis = darPrm.GetInt32(OpePrm.mintRegFis)
                        Catch ex As Exception
                            mintRegFis = 0
                        End Try
                        Try
                            ' A position past the end of the list throws, and the Catch falls back
                            ' to the first item. If the list is empty, that fallback throws too,
                            ' and the outer Catch shows the message. A stored -1 is accepted and
                            ' clears the selection, which leaves SelectedItem as Nothing.
                            cmbRegFis.SelectedIndex = mintRegFis
                        Catch ex As Exception
                            cmbRegFis.SelectedIndex = 0
                        End Try
                        mRegFis = cmbRegFis.SelectedItem
                        Try
                            mintForPag = darPrm.GetInt32(OpePrm.mintForPag)
                        Catch ex As Exception
                            mintForPag = 0
                        End Try
                        Try
                            cmbForPag.SelectedIndex = mintForPag
                        Catch ex As Exception
                            cmbForPag.SelectedIndex = 0
                        End Try
                        mForPag = cmbForPag.SelectedItem
                        Try
                            mintMetPag = darPrm.GetInt32(OpePrm.mintMetPag)
                        Catch ex As Exception
                            mintMetPag = 0
                        End Try
                        Try
                            cmbMetPag.SelectedIndex = mintMetPag
                        Catch ex As Exception
                            cmbMetPag.SelectedIndex = 0
                        End Try
                        mMetPag = cmbMetPag.SelectedItem
                        Try
                            ' From here on, columns are read by ordinal position instead of
                            ' through OpePrm. These reads therefore depend on the column order
                            ' that SELECT * returns.
                            mintUsoCfdi = darPrm.GetInt32(146)
                        Catch ex As Exception
                            mintUsoCfdi = 0
                        End Try
                        Try
                            cmbUsoCfdi.SelectedIndex = mintUsoCfdi
                        Catch ex As Exception
                            cmbUsoCfdi.SelectedIndex = 0
                        End Try
                        mMetPag = cmbMetPag.SelectedItem
                        Try
                            ' These two values are not trimmed, unlike the others, and are saved
                            ' back exactly as typed.
                            mCveBan = darPrm.GetString(148)
                        Catch ex As Exception
                            mCveBan = ""
                        End Try
                        txtBan.Text = mCveBan
                        Try
                            mCveTip = darPrm.GetString(149)
                        Catch ex As Exception
                            mCveTip = ""
                        End Try
                        txtTip.Text = mCveTip
                        Try
                            mCveBcoSatRec = darPrm.GetString(150).Trim
                        Catch ex As Exception
                            mCveBcoSatRec = ""
                        End Try
                        txtCveBcoSat.Text = mCveBcoSatRec.Trim
                        Try
                            mCtaBcoSatRec = darPrm.GetString(151).Trim
                        Catch ex As Exception
                            mCtaBcoSatRec = ""
                        End Try
                        txtCtaBcoSat.Text = mCtaBcoSatRec
                        ' Set last, so it becomes True only when the whole copy above completed.
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cmdPrm Is Nothing Then cmdPrm.Dispose()
            dapPrm.Dispose()
            If Not darPrm Is Nothing Then darPrm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Actualiza_datos"
    ''' <summary>
    ''' Runs the SQL text that the caller left in strDatos on a freshly opened connection. The
    ''' number of affected rows is not checked, so an UPDATE that matches no row passes silently.
    ''' Errors are shown here and not rethrown.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            With cnnBDOpe
                .ConnectionString = modstrcnnBDOpe
                .Open()
            End With
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Err.Number and Err.Description are filled by the runtime from the exception just
            ' caught.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
#End Region
#Region "Grabar_parametros"
    ''' <summary>
    ''' Saves the form to row "0001". Control values are gathered into the shared variables first,
    ''' then one UPDATE is built, and Actualiza_datos runs it. The certificate date comes from
    ''' lblCad, not from dtpFec directly.
    ''' </summary>
    Private Sub Grabar_parametros()
        Try
            modDom = txtDom.Text.Trim
            modCol = txtCol.Text.Trim
            modCveCiu = txtCiu.Text.Trim
            modCiu = lblCiu.Text.Trim
            modRfc = txtRfc.Text.Trim
            modNum = txtNum.Text.Trim
            modCodPos = txtCp.Text.Trim
            modMun = txtMun.Text.Trim
            modEdo = lblEdo.Text.Trim
            modPai = lblPai.Text.Trim
            mFeSer = txtSer.Text.Trim
            mFeRutSel = lblSel.Text.Trim
            mFeSelPsw = txtPsw.Text.Trim
            mFeCer = lblCer.Text.Trim
            mFeNumCer = txtNumCer.Text.Trim
            mFeCadCer = lblCad.Text.Trim
            mDomExe = txtDomE.Text.Trim
            mNumExe = txtNumE.Text.Trim
            mColExe = txtColE.Text.Trim
            mExpEn = txtCiuE.Text.Trim
            mCpExe = txtCpE.Text.Trim
            mMunExe = txtMunE.Text.Trim
            mintRegFis = cmbRegFis.SelectedIndex
            mintForPag = cmbForPag.SelectedIndex
            mintMetPag = cmbMetPag.SelectedIndex
            mintUsoCfdi = cmbUsoCfdi.SelectedIndex
            mLugExp = txtLugExp.Text.Trim
            mCveBan = txtBan.Text
            mCveTip = txtTip.Text
            ' Left-pads the value to three characters with zeros: "7" becomes "007" and "12"
            ' becomes "012". Input longer than three characters makes the count negative, StrDup
            ' throws, and the value becomes empty, which PreparaStr then saves as NULL.
            Try
                mCveBcoSatRec = StrDup(3 - Len(txtCveBcoSat.Text.Trim), "0") & txtCveBcoSat.Text.Trim
            Catch ex As Exception
                mCveBcoSatRec = ""
            End Try
            Try
                mCtaBcoSatRec = txtCtaBcoSat.Text.Trim
            Catch ex As Exception
                mCtaBcoSatRec = ""
            End Try
            ' Every value goes through PreparaStr, so blank fields are stored as NULL rather than
            ' as empty strings. The combo positions are integers converted to strings under Option
            ' Strict Off: position 2 is saved as '2', and a cleared selection is saved as '-1'.
            strPrm = "UPDATE OpePrm SET OpePrm_Dom = " & PreparaStr(modDom) & " ,OpePrm_Col = " & PreparaStr(modCol) _
                   & " ,OpePrm_Ciu = " & PreparaStr(modCiu) & " ,OpePrm_Rfc = " & PreparaStr(modRfc) & " ,OpePrm_FeSer = " & PreparaStr(mFeSer) _
                   & " ,OpePrm_FeRutSel = " & PreparaStr(mFeRutSel) & " ,OpePrm_FeSelPsw = " & PreparaStr(mFeSelPsw) _
                   & " ,OpePrm_FeRutCer = " & PreparaStr(mFeCer) & " ,OpePrm_FeNumCer = " & PreparaStr(mFeNumCer) _
                   & " ,OpePrm_FeCadCer = " & PreparaStr(mFeCadCer) & " ,OpePrm_Num = " & PreparaStr(modNum) _
                   & " ,OpePrm_Cp = " & PreparaStr(modCodPos) & " ,OpePrm_Mun = " & PreparaStr(modMun) _
                   & " ,OpePrm_CveCiu = " & PreparaStr(modCveCiu) _
                   & " ,OpePrm_LugExp = " & PreparaStr(mLugExp) _
                   & " ,OpePrm_DomExe = " & PreparaStr(mDomExe) _
                   & " ,OpePrm_NumExe = " & PreparaStr(mNumExe) _
                   & " ,OpePrm_ColExe = " & PreparaStr(mColExe) _
                   & " ,OpePrm_ExpEn = " & PreparaStr(mExpEn) _
                   & " ,OpePrm_CpExe = " & PreparaStr(mCpExe) _
                   & " ,OpePrm_MunExe = " & PreparaStr(mMunExe) _
                   & " ,OpePrm_RegFis = " & PreparaStr(mintRegFis) _
                   & " ,OpePrm_ForPag = " & PreparaStr(mintForPag) _
                   & " ,OpePrm_MetPag = " & PreparaStr(mintMetPag) _
                   & " ,OpePrm_UsoCfdi = " & PreparaStr(mintUsoCfdi) _
                   & " ,OpePrm_Ban = " & PreparaStr(mCveBan) _
                   & " ,OpePrm_Tip = " & PreparaStr(mCveTip) _
                   & " ,OpePrm_CveBcoSat = " & PreparaStr(mCveBcoSatRec) _
                   & " ,OpePrm_CtaBcoSat = " & PreparaStr(mCtaBcoSatRec) _
                   & " WHERE OpePrm_Cve = " & PreparaStr("0001")
            dapPrm.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' Actualiza_datos takes its SQL only from strDatos, so this assignment must come
            ' before the call.
            strDatos = strPrm
            Call Actualiza_datos()
            ' Sounds even when the update failed, because Actualiza_datos catches and reports its
            ' own errors.
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPrm.Dispose()
        End Try
    End Sub
#End Region
#Region "Codigo_SQL"
    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace-only input becomes the unquoted word
    ''' NULL. Otherwise, single quotes are doubled and the trimmed text is wrapped in quotes, so
    ''' "a'b" becomes 'a''b' and "  x  " becomes 'x'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            'verificar que la cadena no contenga comilla sencilla
            strValor = Replace(strValor, "'", "''") ' SE DUPLICA LA COMILLA SENCILLA
            Return "'" & strValor.Trim & "'"
        End If
    End Function
#End Region
#Region "ValidaCampos"
    Private Function ValidaCampos() As Boolean
        Return True
    End Function
#End Region
#Region "Msg_Error"
    ''' <summary>
    ''' Fills slots 0 through 7 of MsgErr, so the array must already hold at least eight elements.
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
#End Region
#Region "Eventos"
    ''' <summary>
    ''' Writes the picked date into lblCad as year, month and day joined by hyphens. Month and day
    ''' are zero-padded to two digits, so month 3 becomes "03", and the year is written as is. This
    ''' matches the character positions that Leer_Parametros parses.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpFec.ValueChanged
        lblCad.Text = dtpFec.Value.Year.ToString & "-" & StrDup(2 - Len(dtpFec.Value.Month.ToString), "0") _
                    & dtpFec.Value.Month.ToString & "-" & StrDup(2 - Len(dtpFec.Value.Day.ToString), "0") _
                    & dtpFec.Value.Day.ToString
    End Sub
#End Region
End Class
