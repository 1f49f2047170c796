' Loads the single parameter row with key "0001" from table OpePrm into the form's module-level
' variables, which the rest of the invoicing form reads. Leer_ParametrosGrl reads most of the
' row's columns. Each column read sits in its own Try, so a null or wrongly typed column only
' falls back to a default instead of stopping the load. Leer_ParametrosOpe runs the same query but
' refreshes only the two 250-character vectors. Both methods share cnnBDOpe, cmdOpe, dapOpe and
' darOpe, release them in a Finally block, and report any other failure in a message box.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmFac_Facturar

    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

    ''' <summary>
    ''' Reads the whole parameter row and fills the module variables from it. If the query returns
    ''' no row, bolExisteRegistro stays False and every variable keeps whatever value it held before
    ''' the call.
    ''' </summary>
    Private Sub Leer_ParametrosGrl()

        Try
            ' Reset first so callers can tell a missing row from a loaded one; it is set back to
            ' True only partway through reading a found row.
            bolExisteRegistro = False
            ' The connection string is reassigned on every call because the Finally block closes
            ' and disposes the connection each time.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The key "0001" is passed through PreparaStr and concatenated into the SQL text. Only
            ' the first row returned is read.
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " + PreparaStr("0001")
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand() = New SqlCommand(strPrm, cnnBDOpe)
            ' Only the reader is executed. Every value below comes from darOpe by column ordinal,
            ' so the code depends on the column order that SELECT * returns.
            darOpe = cmdOpe.ExecuteReader()

            ' HasRows guards the Read; with an empty result no variable is touched.
            If darOpe.HasRows Then
                If darOpe.Read Then

                    Try
                        ' GetString throws on a null or non-string column, which the Catch turns
                        ' into the default "01".
                        modMesOpe = darOpe.GetString(OpePrm.Mes).Trim
                        ' Left-pads the month to two digits: "3" has length 1, so StrDup(1, "0")
                        ' gives "0" and the result is "03"; "12" gets StrDup(0) and stays "12". A
                        ' value longer than two characters makes the count negative, StrDup
                        ' throws, and the Catch sets "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try
                    Try
                        ' Text fields in this block are trimmed and default to an empty string
                        ' when the column is null or of another type.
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
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try

                    Try
                        ' Decimal read with a default of 1 when unreadable, unlike the text
                        ' fields, which default to an empty string.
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
                        ' Defaults to 0 when the column is null or not a decimal.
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

                        ' Not trimmed, unlike the address fields above, so any padding stored in
                        ' the column is kept. The default is "001".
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

                        ' The account and type fields from here to modCtaVtaNom are read
                        ' untrimmed.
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
                        ' When unreadable, this vector falls back to 250 "0" characters, the same
                        ' default Leer_ParametrosOpe uses for it.
                        modVecCom = darOpe.GetString(OpePrm.VecCom)
                    Catch ex As Exception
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
                        ' Same 250-character "0" fallback as modVecCom; both vectors are also
                        ' refreshed by Leer_ParametrosOpe.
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
                    ' mLugExp2 starts as a copy of the value just read, or the empty fallback.
                    mLugExp2 = mLugExp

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
                        ' ModAge differs from its neighbours only in case; Visual Basic
                        ' identifiers are case-insensitive.
                        ModAge = darOpe.GetString(OpePrm.Age).Trim
                    Catch ex As Exception
                        ModAge = ""
                    End Try

                    Try
                        modCarLin = darOpe.GetString(OpePrm.CarLin).Trim
                    Catch ex As Exception
                        modCarLin = ""
                    End Try

                    '****************************************************************

                    bolExisteRegistro = True

                    Try
                        ' This read comes after bolExisteRegistro has already been set True, so
                        ' the flag only means the row was found. It does not mean every column
                        ' read succeeded, because each column's own Catch absorbs its failure.
                        modLinFac = darOpe.GetString(OpePrm.LinFac).Trim
                    Catch ex As Exception
                        modLinFac = ""
                    End Try

                    Try
                        ' Integer read; when the column is null or not an Int32, the digit count
                        ' defaults to 8.
                        modintDigFac = darOpe.GetInt32(OpePrm.DigFac)
                    Catch ex As Exception
                        modintDigFac = 8
                    End Try


                    '****************************************************************
                    Try
                        ' The mFe settings below are all trimmed strings that default to empty.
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
                        ' Reads the same Cod_Pos column already read into modCp, so both variables
                        ' hold the same value.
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
                        ' modCveCiu is assigned only when the read succeeds. In the Catch it keeps
                        ' its previous value, while the city, state and country variables are
                        ' cleared.
                        strCveCiu = darOpe.GetString(OpePrm.CveCiu).Trim
                        modCveCiu = strCveCiu
                    Catch ex As Exception
                        strCveCiu = ""
                        modCiu = ""
                        modEdo = ""
                        modPai = ""
                    End Try
                    Try
                        ' When unreadable, the SMTP settings fall back to a fixed host, port "587"
                        ' and the value "0". All of these are kept as strings.
                        mSvrSmtp = darOpe.GetString(OpePrm.mSvrSmtp).Trim

                    Catch ex As Exception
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
                        ' Read and trimmed like the other text fields; an unreadable column gives
                        ' an empty string.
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
                        ' The four decimals mIva0 to mIva3 fall back to 16, 11, 0 and 0 when their
                        ' columns cannot be read as decimals.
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
                        ' Integer used right below as a combo-box index. The string "0" in the
                        ' Catch is converted implicitly to 0, which selects the first item.
                        intRegFisEmp = darOpe.GetInt32(OpePrm.mintRegFis)
                    Catch ex As Exception
                        intRegFisEmp = "0"
                    End Try

                    ' Setting SelectedIndex outside the range of cmbRegFis items throws. That
                    ' jumps to the outer Catch, shows the message, and skips every read after this
                    ' line.
                    cmbRegFis.SelectedIndex = intRegFisEmp
                    ' Keeps the first three characters of the selected item's text in mRegFisEmp
                    ' and the full text in mRegFisEmpNom. For example, an item "ABC xyz" gives
                    ' "ABC".
                    mRegFisEmp = Mid(cmbRegFis.SelectedItem, 1, 3)
                    mRegFisEmpNom = cmbRegFis.SelectedItem

                    Try
                        ' From here on, columns are addressed by literal ordinals rather than
                        ' OpePrm members, so they depend on the table's column positions.
                        mTipFac = darOpe.GetString(123)
                    Catch ex As Exception
                        mTipFac = "0"
                    End Try

                    Try
                        ' The three percentages read from ordinals 134 to 136 default to 0 when
                        ' unreadable.
                        mdecPorDes = darOpe.GetDecimal(134)

                    Catch ex As Exception
                        mdecPorDes = 0

                    End Try

                    Try
                        mdecPorRecRes = darOpe.GetDecimal(135)

                    Catch ex As Exception
                        mdecPorRecRes = 0

                    End Try

                    Try
                        mdecPorFle = darOpe.GetDecimal(136)

                    Catch ex As Exception
                        mdecPorFle = 0

                    End Try
                    Try
                        ' When the column is null or unreadable, a fixed literal string is used
                        ' instead.
                        mRfcPac = darOpe.GetString(147).Trim
                    Catch ex As Exception
                        mRfcPac = "SFE0807172W8"
                    End Try

                End If
            End If

            ' Leaving through Return still runs the Finally block, so resources are released on
            ' success too.
            Return

        Catch ex As Exception
            ' Reached only for errors outside the per-column Trys, such as a failed Open, a query
            ' error or the combo index. Variables already assigned keep their new values.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup order: command disposed, reader closed, then connection closed and disposed.
            ' The reader is checked for Nothing because Open or ExecuteReader may have failed
            ' before darOpe was assigned.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Re-runs the parameter query and refreshes only modVecCom and modVecFac. Every other module
    ''' variable is left as Leer_ParametrosGrl set it.
    ''' </summary>
    Private Sub Leer_ParametrosOpe()

        Try
            ' Reset although nothing in this method sets it back to True, so after this call the
            ' flag reads False even when the row exists.
            bolExisteRegistro = False
            ' Same connection reset as in Leer_ParametrosGrl, needed because both methods dispose
            ' the shared connection when they finish.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            '************************************************
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " + PreparaStr("0001")
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand() = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            '************************************************
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        ' Uses the same fallback of 250 "0" characters as Leer_ParametrosGrl, so
                        ' both methods leave the vectors in the same state when the columns are
                        ' unreadable.
                        modVecCom = darOpe.GetString(OpePrm.VecCom)
                    Catch ex As Exception
                        modVecCom = StrDup(250, "0")
                    End Try
                    Try
                        modVecFac = darOpe.GetString(OpePrm.VecFac)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try

                End If
            End If
            ' The Finally block below still runs after this Return.
            Return
        Catch ex As Exception
            ' Only failures outside the two column reads reach here; the vectors then keep their
            ' previous values.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Same release sequence as Leer_ParametrosGrl, since both methods share these command,
            ' adapter, reader and connection objects.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub


End Class
