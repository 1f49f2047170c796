' Loads the single operating-parameter row with key "0001" from the OpePrm table into the form's
' shared module-level variables, and also sets the selection of several combo boxes on the form.
' One SqlDataReader over a connection opened here feeds every field in turn. Each field is read
' inside its own Try, so a null or unreadable column drops to a fixed default instead of stopping
' the load. Helper routines Eliminar_CaracteresRfc, Leer_Ciudad, Leer_Banco and Leer_BancoSat are
' driven by placing input in shared variables (mCli, strCveCiu, strBco) before the call and
' reading shared variables afterwards. The connection and reader are always closed in the Finally
' block.
#Region "Imports"

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Net.Mail
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.IO.Path
Imports System.IO.File
Imports System.Text
Imports LorvaTo.Main
Imports System.ServiceModel
Imports LorvaTo.ReportesAgo.ReportesAgo
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports TDI.RepContas
Imports System.Drawing.Printing

#End Region

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the module variables from the OpePrm row. If no row exists, the variables keep
    ''' whatever values they held before, and only bolExisteRegistro is reset.
    ''' </summary>
    Private Sub Leer_Parametros()
        ' Any exception that escapes the per-field handlers is shown in a "Status" message box,
        ' and loading stops at that point. Fields not reached keep their earlier values, and the
        ' Finally block still releases the database objects.
        Try
            'Limpiar-Inicializar Variables Generales'
            bolExisteRegistro = False

            ' ConnectionString can only be assigned while the connection is closed. The Finally
            ' block closes cnnBDOpe, so each call can set it again and reopen.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            'Leer Parametros del Usuario
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            ' cmdOpe is the command that actually executes. dapOpe receives a separate command
            ' with the same text, but it is not run here.
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()

            ' When no row matches key "0001", nothing below runs. All parameter variables are left
            ' untouched and bolExisteRegistro stays False.
            If darOpe.HasRows Then
                'Existe el registro
                '===========================================================================================================================
                If darOpe.Read Then

                    ' Each OpePrm member passed to GetString or GetDecimal acts as a column
                    ' ordinal. A null column makes the typed getter throw, and the local Catch
                    ' then applies the default shown.
                    Try
                        modMesOpe = darOpe.GetString(OpePrm.Mes).Trim
                        ' Left-pads the month to two digits with zeros. For example, "3" becomes
                        ' "03" and "" becomes "00". A value longer than two characters gives
                        ' StrDup a negative count, which throws, so the Catch sets "01".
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

                    ' Eliminar_CaracteresRfc takes its input from mCli and leaves its result
                    ' there. The RFC is therefore passed in through mCli and copied back into
                    ' modRfc afterwards.
                    mCli = modRfc
                    Eliminar_CaracteresRfc()
                    modRfc = mCli
                    Try
                        ' Cod_Pos is read here into modCp and read again later into modCodPos, so
                        ' both variables hold the same column.
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    Try
                        ' The exchange-rate field falls back to 1 when the column is null.
                        ' Interest falls back to 0.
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
                        ' The warehouse codes are not trimmed, so any padding stored in the column
                        ' is kept. Both fall back to "001".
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
                        modAdu = darOpe.GetString(OpePrm.Aduana).Trim
                    Catch ex As Exception
                        modAdu = ""
                    End Try
                    Try
                        modCtaIva = darOpe.GetString(OpePrm.CtaIva).Trim
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(OpePrm.NomCtaIva).Trim
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        ' Tipo and TipoF are kept untrimmed, unlike the account and name fields
                        ' around them.
                        modTipo = darOpe.GetString(OpePrm.Tipo)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    Try
                        modCtaComPrv = darOpe.GetString(OpePrm.CtaComPrv).Trim
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    Try
                        modNomComPrv = darOpe.GetString(OpePrm.NomComPrv).Trim
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try
                    'Variable de Parametros de Compras'
                    'Numeros 0 a 249, 250 Variables
                    Try
                        ' modVecCom is a 250-character flag string in which each character
                        ' position is one setting. It is left untrimmed so the positions keep
                        ' their meaning. When the column is missing, every position defaults to
                        ' "0".
                        modVecCom = darOpe.GetString(OpePrm.VecCom)
                    Catch ex As Exception
                        'p/compras todas las partidas con descripcion de la partida'
                        modVecCom = StrDup(250, "0")
                    End Try

                    'Cta/Nom IvaF'
                    Try
                        modCtaIvaF = darOpe.GetString(OpePrm.CtaIvaF).Trim
                    Catch ex As Exception
                        modCtaIvaF = ""
                    End Try
                    Try
                        modNomCtaIvaF = darOpe.GetString(OpePrm.NomCtaIvaF).Trim
                    Catch ex As Exception
                        modNomCtaIvaF = ""
                    End Try
                    Try
                        modTipoF = darOpe.GetString(OpePrm.TipoF)
                    Catch ex As Exception
                        modTipoF = ""
                    End Try
                    Try
                        modCtaComCliF = darOpe.GetString(OpePrm.CtaComCliF).Trim
                    Catch ex As Exception
                        modCtaComCliF = ""
                    End Try
                    Try
                        modNomComCliF = darOpe.GetString(OpePrm.NomComCliF).Trim
                    Catch ex As Exception
                        modNomComCliF = ""
                    End Try
                    'Variable de Parametros de Facturacion'
                    'Numeros 0 a 249, 250 Variables
                    Try
                        ' modVecFac is the matching 250-position flag string for invoicing, with
                        ' the same all-"0" default.
                        modVecFac = darOpe.GetString(OpePrm.VecFac)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try
                    'Activar la partida descripcion de la partida'
                    Mid(modVecFac, 96, 1) = "1"

                    Try
                        modCtaVta = darOpe.GetString(OpePrm.CtaVta).Trim
                    Catch ex As Exception
                        modCtaVta = ""
                    End Try

                    Try
                        modCtaVtaNom = darOpe.GetString(OpePrm.CtaVtaNom).Trim
                    Catch ex As Exception
                        modCtaVtaNom = ""
                    End Try
                    Try
                        mLugExp = darOpe.GetString(OpePrm.LugExp).Trim
                    Catch ex As Exception
                        mLugExp = ""
                    End Try
                    ' mLugExp2 starts as a copy of the place-of-issue value, so the two can later
                    ' diverge while the original stays available.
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
                        ModAge = darOpe.GetString(OpePrm.Age).Trim
                    Catch ex As Exception
                        ModAge = ""
                    End Try
                    Try
                        modCarLin = darOpe.GetString(OpePrm.CarLin).Trim
                    Catch ex As Exception
                        modCarLin = ""
                    End Try
                    'Existe el Registro
                    bolExisteRegistro = True
                    ' bolExisteRegistro has already been set True just above this read.
                    Try
                        modLinFac = darOpe.GetString(OpePrm.LinFac).Trim
                    Catch ex As Exception
                        modLinFac = ""
                    End Try
                    Try
                        ' The invoice digit count is read as an Int32 and falls back to 8 when it
                        ' is null.
                        modintDigFac = darOpe.GetInt32(OpePrm.DigFac)
                    Catch ex As Exception
                        modintDigFac = 8
                    End Try
                    Try
                        ' The mFe fields are read as trimmed strings, and each falls back to empty
                        ' when its column is null.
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

                    ' Same Cod_Pos column as modCp above.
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
                        ' Leer_Ciudad takes its key from strCveCiu. Its results are read back from
                        ' modCiu, modEdo and modPai. Those values replace the Ciu value read
                        ' earlier. If the read or the lookup throws, all three are cleared.
                        strCveCiu = darOpe.GetString(OpePrm.CveCiu).Trim
                        modCveCiu = strCveCiu
                        Leer_Ciudad()
                    Catch ex As Exception
                        strCveCiu = ""
                        modCiu = ""
                        modEdo = ""
                        modPai = ""
                    End Try


                    Try
                        ' The SMTP host, security flag and port are stored as strings. When their
                        ' columns are null, each falls back to the fixed value shown, for example
                        ' port "587" and security flag "0".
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
                        ' The four rate fields are decimals with fixed fallbacks of 16, 11, 0 and
                        ' 0, applied independently of one another.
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
                        ' mNumPac is read as Int32 and defaults to 0.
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
                    ' Leer_Ciudad writes into modCiu, modEdo and modPai. The company's own city,
                    ' state and country are saved here, the lookup is run for the issuing place,
                    ' and its results are copied into the mExe variables. The saved values are
                    ' restored at the end so the company location survives.
                    strCiuA = modCiu
                    strEdoA = modEdo
                    strPaiA = modPai
                    Try
                        strCveCiu = mExpEn
                        ' mExpEn is used as the city key for this second lookup. If it fails, the
                        ' issuing-place city, state and country are emptied, and the company
                        ' values are still restored afterwards.
                        Leer_Ciudad()
                        mCiuExe = modCiu
                        mEdoExe = modEdo
                        mPaiExe = modPai
                    Catch ex As Exception
                        strCveCiu = ""
                        mCiuExe = ""
                        mEdoExe = ""
                        mPaiExe = ""
                    End Try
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
                        ' The stored integer is an index into cmbRegFis, not the regime text
                        ' itself.
                        mintRegFis = darOpe.GetInt32(OpePrm.mintRegFis)
                    Catch ex As Exception
                        mintRegFis = 0
                    End Try

                    Try
                        ' An index outside the combo's item range throws, so the first item is
                        ' selected instead. If the combo has no items, index 0 also throws, and
                        ' that exception reaches the outer handler.
                        cmbRegFis.SelectedIndex = mintRegFis
                    Catch ex As Exception
                        cmbRegFis.SelectedIndex = 0
                    End Try

                    mRegFis = cmbRegFis.SelectedItem
                    ' The first three characters of the selected item's text are taken as the
                    ' regime code. For example, an item "ABC xyz" gives "ABC". mRegFis and
                    ' mRegFisEmpNom keep the full item.
                    mRegFisEmp = Mid(cmbRegFis.SelectedItem, 1, 3)
                    mRegFisEmpNom = mRegFis

                    Try
                        mintForPag = darOpe.GetInt32(OpePrm.mintForPag)
                    Catch ex As Exception
                        mintForPag = 0
                    End Try

                    Try
                        ' Same index-then-fallback pattern as cmbRegFis. mForPag then takes
                        ' whatever item ends up selected.
                        cmbForPag.SelectedIndex = mintForPag
                    Catch ex As Exception
                        cmbForPag.SelectedIndex = 0
                    End Try

                    mForPag = cmbForPag.SelectedItem

                    Try
                        mintMetPag = darOpe.GetInt32(OpePrm.mintMetPag)
                    Catch ex As Exception
                        mintMetPag = 0
                    End Try

                    Try
                        ' Same pattern for the payment-method combo. mMetPag takes the resulting
                        ' item.
                        cmbMetPag.SelectedIndex = mintMetPag
                    Catch ex As Exception
                        cmbMetPag.SelectedIndex = 0
                    End Try

                    mMetPag = cmbMetPag.SelectedItem

                    Try
                        ' From here on, columns are read by numeric ordinal rather than by an
                        ' OpePrm member, so these numbers must match the table's column order.
                        ' mNumSuc is not trimmed and defaults to "000".
                        mNumSuc = darOpe.GetString(119)
                    Catch ex As Exception
                        mNumSuc = "000"
                    End Try


                    Try
                        mTipFac = darOpe.GetString(123)
                    Catch ex As Exception
                        mTipFac = "0"
                    End Try

                    Try
                        ' The retention, discount, surcharge and freight percentages are decimals,
                        ' and each defaults to 0 when null.
                        mdecPorRetIsr = darOpe.GetDecimal(124)
                    Catch ex As Exception
                        mdecPorRetIsr = 0
                    End Try
                    Try
                        mdecPorRetIva = darOpe.GetDecimal(125)
                    Catch ex As Exception
                        mdecPorRetIva = 0
                    End Try
                    Try
                        mCtaIsrRet = darOpe.GetString(126).Trim
                    Catch ex As Exception
                        mCtaIsrRet = ""
                    End Try
                    Try
                        mNomCtaIsrRet = darOpe.GetString(127).Trim
                    Catch ex As Exception
                        mNomCtaIsrRet = ""
                    End Try
                    Try
                        mCtaIvaRet = darOpe.GetString(128).Trim
                    Catch ex As Exception
                        mCtaIvaRet = ""
                    End Try
                    Try
                        mNomCtaIvaRet = darOpe.GetString(129).Trim
                    Catch ex As Exception
                        mNomCtaIvaRet = ""
                    End Try
                    Try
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
                        mCveIdeCli = darOpe.GetString(138)
                    Catch ex As Exception
                        mCveIdeCli = ""
                    End Try
                    Try
                        mCveIdePrv = darOpe.GetString(139)
                    Catch ex As Exception
                        mCveIdePrv = ""
                    End Try
                    Try
                        ' strVecVarios is a positional string of up to 500 characters. The
                        ' fallback is 500 spaces, so later Mid slices always find characters at
                        ' their positions.
                        strVecVarios = darOpe.GetString(140)
                    Catch ex As Exception
                        'posiciones 1 al 500'
                        strVecVarios = StrDup(500, " ")
                    End Try
                    Try
                        'posiciones 1 al 3
                        modAlmRem = Mid(strVecVarios, 1, 3).Trim()
                    Catch ex As Exception
                        modAlmRem = "010"
                    End Try
                    Try
                        ' The stored integer selects the CFDI-use combo index. Only the selection
                        ' is set here; no item text is copied into a variable.
                        mintUsoCfdi = darOpe.GetInt32(146)
                    Catch ex As Exception
                        mintUsoCfdi = 0
                    End Try

                    Try
                        cmbUsoCfdi.SelectedIndex = mintUsoCfdi
                    Catch ex As Exception
                        cmbUsoCfdi.SelectedIndex = 0
                    End Try
                    'Validar con Productivo
                    Try
                        ' The trimmed column value is used when present, and the fixed string
                        ' below is used when the column is null.
                        mRfcPac = darOpe.GetString(147).Trim
                    Catch ex As Exception
                        mRfcPac = "SFE0807172W8"
                    End Try
                    Try
                        mCveBan = darOpe.GetString(148)
                    Catch ex As Exception
                        mCveBan = ""
                    End Try
                    Try
                        mCveTip = darOpe.GetString(149)
                    Catch ex As Exception
                        mCveTip = ""
                    End Try

                    Try
                        mCveBcoSatRec = darOpe.GetString(150)
                    Catch ex As Exception
                        mCveBcoSatRec = ""
                    End Try

                    Try
                        mCtaBcoSatRec = darOpe.GetString(151).Trim
                    Catch ex As Exception
                        mCtaBcoSatRec = ""
                    End Try

                    ' mCtaBcoRec starts as the account read above, and mRfcBcoRec is cleared
                    ' before the bank lookups. The "1" branch later empties mCtaBcoRec, while the
                    ' other branch keeps it.
                    mCtaBcoRec = mCtaBcoSatRec
                    mRfcBcoRec = ""

                    ' Both branches hand Leer_BancoSat its key through strBco. Under staCnx "1",
                    ' the key is whatever Leer_Banco leaves in mNumBcoRec. Otherwise it is the
                    ' bank code read from column 150.
                    If staCnx = "1" Then
                        'Produccion, buscar en satcat_catbanco by mCveBcoSat
                        Leer_Banco()
                        strBco = mNumBcoRec
                        Leer_BancoSat()
                        mCtaBcoRec = ""
                    Else
                        'Test, buscar en satcat_catbanco by mCveBcoSat
                        strBco = mCveBcoSatRec
                        Leer_BancoSat()
                    End If

                End If

                ' These two reads sit outside the Read block but inside HasRows, so they use the
                ' same current row. Each falls back to empty when its column is null.
                Try
                    mCtaIvaPorPag = darOpe.GetString(152).Trim
                Catch ex As Exception
                    mCtaIvaPorPag = ""
                End Try
                Try
                    mNomCtaIvaPorPag = darOpe.GetString(153).Trim
                Catch ex As Exception
                    mNomCtaIvaPorPag = ""
                End Try
            End If

        Catch ex As Exception
            ' Only the exception message is shown. The exception is not rethrown, so callers get
            ' no signal beyond the variables' state and bolExisteRegistro.
            MessageBox.Show(ex.Message().ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            ' Cleanup runs whether loading succeeded or failed. The reader is closed before its
            ' connection is closed and disposed, and the reader is checked for Nothing in case
            ' ExecuteReader was never reached.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

End Class
