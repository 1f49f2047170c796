' Loads the single parameter row keyed "0001" from OpePrm into form-level fields, copying some of
' them into the form's text boxes and combo box, and loads one counter from the OpeFol row keyed
' by strClave into txtFac. Each column read has its own Try, so a NULL or wrong-typed column gets
' a default value and the remaining columns are still read. bolExisteRegistro is cleared first and
' set only after every column of the row has been handled. Each method opens its own connection
' from modstrcnnBDOpe and closes and disposes it in Finally. Leer_Folios reads strClave, so that
' field must be set before it is called.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Text
Imports System.Drawing.Printing


Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Results are left in module fields rather than returned. On any outer failure the fields
    ''' already assigned keep their new values, and the rest keep whatever they held before.
    ''' </summary>
    Private Sub Leer_Parametros()
        '/ Verificar si ya existe el registro 
        '/===========================================================================
        '** Buscar registro y desplegarlo **
        Try
            ' Cleared first so that every early exit, whether no row, a failed Read or an
            ' exception, leaves it False.
            bolExisteRegistro = False

            '** Abrir conexión **
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The key is fixed, so only one parameter row is ever looked up.
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()

            '** Si encontró el registro **
            If darOpe.HasRows Then
                ' Only the first returned row is used. If there is no row, no field or control is
                ' touched.
                If darOpe.Read() Then
                    Try
                        modMesOpe = darOpe.GetString(OpePrm.Mes)
                        ' Left-pads the trimmed month to two digits: "3" gives StrDup(1,"0") & "3"
                        ' = "03", and "12" gives "12". A value longer than two characters makes
                        ' StrDup get a negative count, which throws, so the Catch sets "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try

                    Try
                        ' GetDecimal throws on a NULL or non-decimal column, and the Catch then
                        ' falls back to 1.
                        modTca = darOpe.GetDecimal(OpePrm.Tca)
                    Catch ex As Exception
                        modTca = 1
                    End Try

                    Try
                        modInteres = darOpe.GetDecimal(OpePrm.Interes)
                    Catch ex As Exception
                        modInteres = 0
                    End Try

                    Try
                        modAlmCom = darOpe.GetString(OpePrm.Alm_Com)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(OpePrm.Alm_Vta)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    ' Only some values are pushed to controls. The others stay in fields for use
                    ' elsewhere on the form.
                    txtAlmVta.Text = modAlmVta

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
                        ' The fallback is a string of 250 "0" characters, the same length used for
                        ' modVecFac below.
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
                        ' strVecSeg is updated only when the read succeeds. On failure it keeps
                        ' its previous value while modVecFac gets the zero-filled default.
                        strVecSeg = modVecFac
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try

                    Try
                        mLugExp = darOpe.GetString(OpePrm.LugExp).Trim
                    Catch ex As Exception
                        mLugExp = ""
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
                        ' These four decimals default to 16, 11, 0 and 0 respectively when their
                        ' columns cannot be read.
                        mIva0 = darOpe.GetDecimal(OpePrm.mIva0)
                    Catch ex As Exception
                        mIva0 = 16D
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(OpePrm.mIva1)
                    Catch ex As Exception
                        mIva1 = 11D
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(OpePrm.mIva2)
                    Catch ex As Exception
                        mIva2 = 0D
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(OpePrm.mIva3)
                    Catch ex As Exception
                        mIva3 = 0D
                    End Try
                    Try
                        mNumPac = darOpe.GetInt32(OpePrm.mNumPac)
                    Catch ex As Exception
                        mNumPac = 0
                    End Try
                    ' Negative stored values are clamped to 0 before being used as a combo index.
                    If mNumPac < 0 Then
                        mNumPac = 0
                    End If
                    ' This assignment is outside any inner Try. A value at or beyond the combo's
                    ' item count throws, which jumps to the outer Catch, skips every later column
                    ' and leaves bolExisteRegistro False.
                    cmbPac.SelectedIndex = mNumPac
                    Try
                        mUsuPac = darOpe.GetString(OpePrm.mUsuPac).Trim
                    Catch ex As Exception
                        mUsuPac = ""
                    End Try
                    txtUsuPac.Text = mUsuPac
                    Try
                        mPswPac = darOpe.GetString(OpePrm.mPswPac).Trim
                    Catch ex As Exception
                        mPswPac = ""
                    End Try
                    txtPswPac.Text = mPswPac

                    Try
                        mDeEmi = darOpe.GetString(OpePrm.mDeEmi).Trim
                    Catch ex As Exception
                        mDeEmi = ""
                    End Try

                    Try
                        ' From here on, columns are read by fixed ordinal rather than through
                        ' OpePrm. Because the query is SELECT *, these positions follow the
                        ' table's column order, and the Catch defaults apply if that order shifts
                        ' to an incompatible type.
                        mTipFac = darOpe.GetString(123)
                    Catch ex As Exception
                        mTipFac = "0"
                    End Try

                    Try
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
                        mdecPorDes = darOpe.GetDecimal(134)
                    Catch ex As Exception
                        mdecPorDes = 100
                    End Try
                    ' Shows at least one integer digit and exactly four decimals. The default 100
                    ' displays as "100.0000" and 4 as "4.0000", with the decimal separator taken
                    ' from the current culture.
                    txtPorDes.Text = Format(mdecPorDes, "##0.0000").ToString

                    Try
                        mdecPorRecRes = darOpe.GetDecimal(135)
                    Catch ex As Exception
                        mdecPorRecRes = 4
                    End Try
                    txtPorRecRes.Text = Format(mdecPorRecRes, "##0.0000").ToString

                    Try
                        mdecPorFle = darOpe.GetDecimal(136)
                    Catch ex As Exception
                        mdecPorFle = 4
                    End Try
                    txtPorFle.Text = Format(mdecPorFle, "##0.0000").ToString

                    Try
                        mCveIdeCli = darOpe.GetString(138)
                    Catch ex As Exception
                        mCveIdeCli = ""
                    End Try
                    txtIdeCli.Text = mCveIdeCli

                    Try
                        mCveIdePrv = darOpe.GetString(139)
                    Catch ex As Exception
                        mCveIdePrv = ""
                    End Try
                    txtIdePrv.Text = mCveIdePrv


                    Try
                        mRfcPac = darOpe.GetString(147).Trim
                    Catch ex As Exception
                        ' A non-empty fallback is used here, unlike the other string columns,
                        ' which default to "".
                        mRfcPac = "SFE0807172W8"
                    End Try
                    txtRfcPac.Text = mRfcPac

                    ' Reached only when every step above completed without escaping to the outer
                    ' Catch.
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
            ' Any connection, query or unguarded control error lands here and is shown to the
            ' user, not rethrown.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' darOpe is Nothing if the failure happened before ExecuteReader. The reader is closed
            ' before its connection.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills only txtFac. If no OpeFol row matches strClave, the text box keeps its current
    ''' content.
    ''' </summary>
    Private Sub Leer_Folios()
        '/ Verificar si ya existe el registro 
        '/===========================================================================
        '** Buscar registro y desplegarlo **
        Try

            '** Abrir conexión **
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            ' This uses its own connection object, separate from the one in Leer_Parametros, but
            ' the same connection string.
            cnnBDOpeFol.Open()

            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader()

            '** Si encontró el registro **
            If darFol.HasRows Then
                If darFol.Read() Then
                    Try
                        ' Reads the integer at ordinal 4 of the OpeFol row. A NULL or non-integer
                        ' value shows "0" instead.
                        txtFac.Text = darFol.GetInt32(4).ToString
                    Catch ex As Exception
                        txtFac.Text = "0"
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Errors are reported in a message box and not propagated to the caller.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            ' The reader is closed only if ExecuteReader was reached, then the connection is
            ' closed and disposed.
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

End Class
