' Loads the single operating-parameters row whose key is "0001" from the OpePrm table into the
' form's shared fields, one column at a time. Each column read sits in its own Try, so a column
' that cannot be read, such as a null or wrongly typed one, gets a fixed default without stopping
' the other reads. The procedure opens the connection itself, runs one reader, and releases the
' command, adapter, reader and connection in its Finally block on every path. Leer_Ciudad is
' called twice, first with the company city key and then with the mExpEn key, and modCiu, modEdo
' and modPai are saved and restored around the second call. The last step selects items in three
' combo boxes using stored indexes.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmFac_ManCancRecElePag
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
#End Region

#Region "Procedimientos"
    ''' <summary>
    ''' Fills the module-level parameter fields from the OpePrm row and sets bolExisteRegistro to
    ''' report whether the row was found. When the query returns no row, every field keeps the value
    ''' it had before the call.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            ' Starts as False so a missing row or a failure before the read leaves it False. It
            ' becomes True only at the point further down, after the columns through CarLin have
            ' been read.
            bolExisteRegistro = False

            ' The connection is built from modstrcnnBDOpe and opened here. It is closed and
            ' disposed in the Finally block, so each call opens a fresh connection.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            ' The key is a fixed literal, so only the parameter row "0001" is ever read. The
            ' literal is passed through PreparaStr before it is joined into the SQL text.
            strPrm = "SELECT * " & "FROM OpePrm " & "WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            ' The columns are read by ordinal through the OpePrm members, so those members must
            ' match the table's column order.
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                ' Only the first returned row is read. Any further rows with the same key are
                ' ignored.
                If darOpe.Read() Then
                    Try
                        modMesOpe = darOpe.GetString(OpePrm.Mes).Trim
                        ' Left-pads the month to two digits. For example, "3" gets StrDup(1, "0")
                        ' and becomes "03", and "12" gets StrDup(0, "0") and stays "12". A value
                        ' longer than two characters gives StrDup a negative count, which throws,
                        ' so the Catch sets "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try
                    Try
                        modDom = darOpe.GetString(OpePrm.Dom).Trim
                    Catch ex As Exception
                        modDom = ""
                    End Try
                    Try
                        modCol = darOpe.GetString(OpePrm.Col).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try
                    Try
                        modCiu = darOpe.GetString(OpePrm.Ciu).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modRfc = darOpe.GetString(OpePrm.Rfc).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    Try
                        ' Cod_Pos is read here into modCp and again later into modCodPos, so both
                        ' fields get the same trimmed value.
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    Try
                        ' The default of 1 is used when Tca is null or cannot be read as a
                        ' Decimal.
                        modTca = darOpe.GetDecimal(OpePrm.Tca)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    Try
                        modMensaje = darOpe.GetString(OpePrm.Mensaje).Trim
                    Catch ex As Exception
                        modMensaje = ""
                    End Try
                    Try
                        modInteres = darOpe.GetDecimal(OpePrm.Interes)
                    Catch ex As Exception
                        modInteres = 0
                    End Try
                    Try
                        modRevAut = darOpe.GetString(OpePrm.Rev_Aut).Trim
                    Catch ex As Exception
                        modRevAut = ""
                    End Try
                    Try
                        ' Unlike most of the string columns, Alm_Com and Alm_Vta are not trimmed,
                        ' so any padding in the column is kept. Each defaults to "001".
                        modAlmCom = darOpe.GetString(OpePrm.Alm_Com)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(OpePrm.Alm_Vta)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    Try
                        modAdu = darOpe.GetString(OpePrm.Aduana)
                    Catch ex As Exception
                        modAdu = ""
                    End Try
                    Try
                        modCtaIva = darOpe.GetString(OpePrm.CtaIva)
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(OpePrm.NomCtaIva)
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        modTipo = darOpe.GetString(OpePrm.Tipo)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    Try
                        modCtaComPrv = darOpe.GetString(OpePrm.CtaComPrv)
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    Try
                        modNomComPrv = darOpe.GetString(OpePrm.NomComPrv)
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try
                    Try
                        modVecCom = darOpe.GetString(OpePrm.VecCom)
                    Catch ex As Exception
                        ' If VecCom cannot be read, the default is a string of 250 "0" characters
                        ' rather than an empty string. VecFac below uses the same default.
                        modVecCom = StrDup(250, "0")
                    End Try
                    Try
                        modCtaIvaF = darOpe.GetString(OpePrm.CtaIvaF)
                    Catch ex As Exception
                        modCtaIvaF = ""
                    End Try
                    Try
                        modNomCtaIvaF = darOpe.GetString(OpePrm.NomCtaIvaF)
                    Catch ex As Exception
                        modNomCtaIvaF = ""
                    End Try
                    Try
                        modTipoF = darOpe.GetString(OpePrm.TipoF)
                    Catch ex As Exception
                        modTipoF = ""
                    End Try
                    Try
                        modCtaComCliF = darOpe.GetString(OpePrm.CtaComCliF)
                    Catch ex As Exception
                        modCtaComCliF = ""
                    End Try
                    Try
                        modNomComCliF = darOpe.GetString(OpePrm.NomComCliF)
                    Catch ex As Exception
                        modNomComCliF = ""
                    End Try
                    Try
                        modVecFac = darOpe.GetString(OpePrm.VecFac)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try
                    Try
                        modCtaVta = darOpe.GetString(OpePrm.CtaVta)
                    Catch ex As Exception
                        modCtaVta = ""
                    End Try
                    Try
                        modCtaVtaNom = darOpe.GetString(OpePrm.CtaVtaNom)
                    Catch ex As Exception
                        modCtaVtaNom = ""
                    End Try
                    Try
                        mLugExp = darOpe.GetString(OpePrm.LugExp).Trim
                    Catch ex As Exception
                        mLugExp = ""
                    End Try
                    Try
                        modMensaje2 = darOpe.GetString(OpePrm.Mensaje2).Trim
                    Catch ex As Exception
                        modMensaje2 = ""
                    End Try
                    Try
                        modImpNot = darOpe.GetString(OpePrm.ImpNot).Trim
                    Catch ex As Exception
                        modImpNot = ""
                    End Try
                    Try
                        modCliPub = darOpe.GetString(OpePrm.CliPub).Trim
                    Catch ex As Exception
                        modCliPub = ""
                    End Try
                    Try
                        modComent = darOpe.GetString(OpePrm.Coment).Trim
                    Catch ex As Exception
                        modComent = ""
                    End Try
                    Try
                        modForFac = darOpe.GetString(OpePrm.ForFac).Trim
                    Catch ex As Exception
                        modForFac = ""
                    End Try
                    Try
                        modForPre = darOpe.GetString(OpePrm.ForPre).Trim
                    Catch ex As Exception
                        modForPre = ""
                    End Try
                    Try
                        modForNot = darOpe.GetString(OpePrm.ForNot).Trim
                    Catch ex As Exception
                        modForNot = ""
                    End Try
                    Try
                        ModAge = darOpe.GetString(OpePrm.Age).Trim
                    Catch ex As Exception
                        ModAge = ""
                    End Try
                    Try
                        modCarLin = darOpe.GetString(OpePrm.CarLin).Trim
                    Catch ex As Exception
                        modCarLin = ""
                    End Try
                    ' Set here rather than after the last column. Because every later read catches
                    ' its own errors, those reads cannot change this flag. A failure in the
                    ' combo-box steps at the end still leaves it True.
                    bolExisteRegistro = True
                    Try
                        modLinFac = darOpe.GetString(OpePrm.LinFac).Trim
                    Catch ex As Exception
                        modLinFac = ""
                    End Try
                    Try
                        ' DigFac is read as Int32 and defaults to 8.
                        modintDigFac = darOpe.GetInt32(OpePrm.DigFac)
                    Catch ex As Exception
                        modintDigFac = 8
                    End Try
                    Try
                        mFeSer = darOpe.GetString(OpePrm.mFeSer).Trim
                    Catch ex As Exception
                        mFeSer = ""
                    End Try
                    Try
                        mFeRutSel = darOpe.GetString(OpePrm.mFeRutSel).Trim
                    Catch ex As Exception
                        mFeRutSel = ""
                    End Try
                    Try
                        mFeSelPsw = darOpe.GetString(OpePrm.mFeSelPsw).Trim
                    Catch ex As Exception
                        mFeSelPsw = ""
                    End Try
                    Try
                        mFeRutCer = darOpe.GetString(OpePrm.mFeRutCer).Trim
                    Catch ex As Exception
                        mFeRutCer = ""
                    End Try
                    Try
                        mFeNumCer = darOpe.GetString(OpePrm.mFeNumCer).Trim
                    Catch ex As Exception
                        mFeNumCer = ""
                    End Try
                    Try
                        mFeCadCer = darOpe.GetString(OpePrm.mFeCadCer).Trim
                    Catch ex As Exception
                        mFeCadCer = ""
                    End Try
                    Try
                        mFeNumApr = darOpe.GetString(OpePrm.mFeNumApr).Trim
                    Catch ex As Exception
                        mFeNumApr = ""
                    End Try
                    Try
                        mFeAnoApr = darOpe.GetString(OpePrm.mFeAnoApr).Trim
                    Catch ex As Exception
                        mFeAnoApr = ""
                    End Try
                    Try
                        modNum = darOpe.GetString(OpePrm.Num).Trim
                    Catch ex As Exception
                        modNum = ""
                    End Try
                    Try
                        modCodPos = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCodPos = ""
                    End Try
                    Try
                        modMun = darOpe.GetString(OpePrm.mun).Trim
                    Catch ex As Exception
                        modMun = ""
                    End Try
                    Try
                        ' The city key is kept in both strCveCiu and modCveCiu. strCveCiu is also
                        ' used as the input for the lookup that follows.
                        strCveCiu = darOpe.GetString(OpePrm.CveCiu).Trim
                        modCveCiu = strCveCiu
                        ' The code here treats modCiu, modEdo and modPai as the lookup's outputs.
                        ' The city name read earlier from the Ciu column is therefore replaced by
                        ' whatever the lookup produces.
                        Leer_Ciudad()
                    Catch ex As Exception
                        ' This handler runs whether the CveCiu read fails or Leer_Ciudad throws.
                        ' It clears the key together with the city, state and country fields,
                        ' including the modCiu value that was read from the Ciu column.
                        strCveCiu = ""
                        modCiu = ""
                        modEdo = ""
                        modPai = ""
                    End Try
                    Try
                        mSvrSmtp = darOpe.GetString(OpePrm.mSvrSmtp).Trim
                    Catch ex As Exception
                        ' When this column cannot be read, the SMTP server, security flag and port
                        ' fall back to fixed strings. The port stays a string ("587") here, not a
                        ' number.
                        mSvrSmtp = "smtp.live.com"
                    End Try
                    Try
                        mCveSmtp = darOpe.GetString(OpePrm.mCveSmtp).Trim
                    Catch ex As Exception
                        mCveSmtp = ""
                    End Try
                    Try
                        mSegSmtp = darOpe.GetString(OpePrm.mSegSmtp).Trim
                    Catch ex As Exception
                        mSegSmtp = "0"
                    End Try
                    Try
                        mPtoSmtp = darOpe.GetString(OpePrm.mPtoSmtp).Trim
                    Catch ex As Exception
                        mPtoSmtp = "587"
                    End Try
                    Try
                        mDeEmi = darOpe.GetString(OpePrm.mDeEmi).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try
                    Try
                        mPswEmi = darOpe.GetString(OpePrm.mPswEmi).Trim
                    Catch ex As Exception
                        mPswEmi = ""
                    End Try
                    Try
                        mAsuEmi = darOpe.GetString(OpePrm.mAsuEmi).Trim
                    Catch ex As Exception
                        mAsuEmi = ""
                    End Try
                    Try
                        mMsgEmi = darOpe.GetString(OpePrm.mMsgEmi).Trim
                    Catch ex As Exception
                        mMsgEmi = ""
                    End Try
                    Try
                        mCopia = darOpe.GetString(OpePrm.mCopia).Trim
                    Catch ex As Exception
                        mCopia = ""
                    End Try
                    Try
                        ' The four tax-rate fields are Decimals with individual defaults of 16,
                        ' 11, 0 and 0, used when their column is null or cannot be read.
                        mIva0 = darOpe.GetDecimal(OpePrm.mIva0)
                    Catch ex As Exception
                        mIva0 = 16
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(OpePrm.mIva1)
                    Catch ex As Exception
                        mIva1 = 11
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(OpePrm.mIva2)
                    Catch ex As Exception
                        mIva2 = 0
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(OpePrm.mIva3)
                    Catch ex As Exception
                        mIva3 = 0
                    End Try
                    Try
                        ' mNumPac is read as Int32 and falls back to 0.
                        mNumPac = darOpe.GetInt32(OpePrm.mNumPac)
                    Catch ex As Exception
                        mNumPac = 0
                    End Try
                    Try
                        mUsuPac = darOpe.GetString(OpePrm.mUsuPac).Trim
                    Catch ex As Exception
                        mUsuPac = ""
                    End Try
                    Try
                        mPswPac = darOpe.GetString(OpePrm.mPswPac).Trim
                    Catch ex As Exception
                        mPswPac = ""
                    End Try
                    Try
                        mDomExe = darOpe.GetString(OpePrm.mDomExe).Trim
                    Catch ex As Exception
                        mDomExe = ""
                    End Try
                    Try
                        mNumExe = darOpe.GetString(OpePrm.mNumExe).Trim
                    Catch ex As Exception
                        mNumExe = ""
                    End Try
                    Try
                        mColExe = darOpe.GetString(OpePrm.mColExe).Trim
                    Catch ex As Exception
                        mColExe = ""
                    End Try
                    Try
                        mExpEn = darOpe.GetString(OpePrm.mExpEn).Trim
                    Catch ex As Exception
                        mExpEn = ""
                    End Try
                    ' The company city, state and country are saved before the second lookup,
                    ' because that lookup writes its results into the same modCiu, modEdo and
                    ' modPai fields.
                    strCiuA = modCiu
                    strEdoA = modEdo
                    strPaiA = modPai
                    Try
                        ' The mExpEn value is used as the city key for the Exe address. The
                        ' lookup's results are then copied out into mCiuExe, mEdoExe and mPaiExe.
                        strCveCiu = mExpEn
                        Leer_Ciudad()
                        mCiuExe = modCiu
                        mEdoExe = modEdo
                        mPaiExe = modPai
                    Catch ex As Exception
                        ' The Exe city, state and country are all cleared on failure.
                        strCveCiu = ""
                        mCiuExe = ""
                        mEdoExe = ""
                        mPaiExe = ""
                    End Try
                    ' Restoring the saved values means the second lookup changes only the Exe
                    ' fields. If the Exe lookup fails, the company fields are still put back here.
                    modCiu = strCiuA
                    modEdo = strEdoA
                    modPai = strPaiA
                    Try
                        mCpExe = darOpe.GetString(OpePrm.mCpExe).Trim
                    Catch ex As Exception
                        mCpExe = ""
                    End Try
                    Try
                        mMunExe = darOpe.GetString(OpePrm.mMunExe).Trim
                    Catch ex As Exception
                        mMunExe = ""
                    End Try
                    Try
                        mintRegFis = darOpe.GetInt32(OpePrm.mintRegFis)
                    Catch ex As Exception
                        mintRegFis = 0
                    End Try
                    ' The stored integer is used directly as a list position, so 0 selects the
                    ' first item. An index outside the combo's item range throws outside any local
                    ' Try. That exception goes to the outer handler and skips the remaining combo
                    ' steps.
                    cmbRegFis.SelectedIndex = mintRegFis
                    ' mRegFis receives the selected item object itself, not its index. The same
                    ' pattern follows for the payment-form and payment-method combos.
                    mRegFis = cmbRegFis.SelectedItem

                    Try
                        mintForPag = darOpe.GetInt32(OpePrm.mintForPag)
                    Catch ex As Exception
                        mintForPag = 0
                    End Try
                    ' Same index-to-item step for the payment-form combo. It runs only if the
                    ' previous combo step did not throw.
                    cmbForPag.SelectedIndex = mintForPag
                    mForPag = cmbForPag.SelectedItem

                    Try
                        mintMetPag = darOpe.GetInt32(OpePrm.mintMetPag)
                    Catch ex As Exception
                        mintMetPag = 0
                    End Try
                    ' Last step of the read. It runs only if the two earlier combo selections
                    ' succeeded.
                    cmbMetPag.SelectedIndex = mintMetPag
                    mMetPag = cmbMetPag.SelectedItem

                End If
            End If

        Catch ex As Exception
            ' Any error that reaches here, for example a failed Open or an invalid combo index, is
            ' shown in a message box and not rethrown. Fields assigned before the error keep their
            ' new values.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every path, including when no row was found, so the command and adapter are
            ' always disposed here.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is closed only when it was assigned, because Open or the command setup
            ' can fail before ExecuteReader runs.
            If darOpe IsNot Nothing Then darOpe.Close()
            ' The connection is closed and then disposed, so each call to this procedure must
            ' reopen it from modstrcnnBDOpe.
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

#End Region

End Class
