' Records a customer payment in two ledgers and handles the bank and catalog lookups on the
' payment form. On the accounting side, Grabar_poliza builds a journal header key from the type,
' the two-digit payment month and a six-digit folio, reads the type description, and inserts the
' header through Actualiza_DatosCnt. Only when that insert raised no error does it stamp the bound
' detail rows and hand them to Grabar_CdxCnt. On the receivables side, Grabar_Cxc walks the
' payment rows and calls Grabar_CdxCxc for each positive amount, which inserts through
' Actualiza_datosCxc. These methods pass data through form-level fields such as strDatos,
' strClavePol, strFac and decHab, so each field must be set before the method that reads it runs.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmFac_RecElePago
    Inherits Form

    ''' <summary>
    ''' Writes the journal header and, only if it succeeds, its detail lines; bolErrorPol tells the
    ''' caller whether the header insert failed.
    ''' </summary>
    Private Sub Grabar_poliza()
        Dim rsPol As SqlDataReader
        Dim strSql As String
        Dim bolExiste As Boolean
        Try
            ' Cleared first so that a failure left over from an earlier run cannot block the
            ' detail lines.
            bolErrorPol = False
            modTipo = modPolAbo
            ' modMesOpe is shared state that is overwritten with the payment month below; the
            ' saved value is put back after the Try, so it is restored even when an exception is
            ' caught.
            strMesAnt = modMesOpe
            modMesOpe = dtpFecPag.Value.Month.ToString
            ' Left-pads the month to two digits, e.g. month 3 becomes "03"; Selecciona_strIncFolio
            ' reads this value, so this step must come first.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            Selecciona_strIncFolio()
            Genera_folioCnt()
            ' Left-pads the folio to six digits, e.g. 42 becomes "000042".
            strFolioCnt = StrDup(6 - Len(intFolioCnt.ToString.Trim), "0") & intFolioCnt.ToString.Trim
            strFechaG = Format(CDate(dtpFecPag.Text), "yyyyMMdd").ToString
            ' Example key: the type code followed by "03" and "000042"; Grabar_CdxCnt and
            ' Grabar_CdxCxc reuse this value to link their rows to this header.
            strClavePol = modTipo & modMesOpe & strFolioCnt
            ' Default text, which Leer_TipPol replaces with the description stored for the type
            ' when it finds one.
            strDescPol = "POLIZA DE INGRESOS"
            ' The first two characters of the payment-form item choose the case; "03" fills the
            ' origin and destination bank fields, and any other form leaves all of them blank.
            Select Case Mid(cmbForPag.SelectedItem, 1, 2)
                Case "03"
                    mBanOri = mBcoEmi
                    mCtaBanOri = mCtaEmi
                    mBanDes = mBcoEmp
                    mCtaBanDes = mCtaBan
                    mRfcBenef = modRfc
                    mNomBenef = modNombreEmpresa
                Case Else
                    mBanOri = "" : mCtaBanOri = ""
                    mBanDes = "" : mCtaBanDes = ""
                    mRfcBenef = ""
                    mNomBenef = ""
            End Select

            Try
                ' A blank or non-numeric rate makes the conversion throw, and the rate then falls
                ' back to 1.
                decTc = txtTca.Text
            Catch ex As Exception
                decTc = 1
            End Try
            strMetPag = "01"
            strNalExt = "N"

            ' Leer_TipPol filters CntTipPol on strTipo, so strTipo must hold the type before the
            ' call.
            strTipo = modTipo
            Leer_TipPol()
            ' The insert is positional, so these 17 values must stay in the same order as the
            ' CntPol columns.
            strPol = "INSERT INTO CntPol VALUES (" & PreparaStr(strClavePol) & "," &
                                                     PreparaStr(modTipo) & "," &
                                                     PreparaStr(modMesOpe) & "," &
                                                     PreparaStr(strFolioCnt) & "," &
                                                     PreparaStr(strFechaG) & "," &
                                                     PreparaStr("FAC") & "," &
                                                     PreparaStr(mBanOri) & "," &
                                                     PreparaStr(mCtaBanOri) & "," &
                                                     PreparaStr(mBanDes) & "," &
                                                     PreparaStr(mCtaBanDes) & "," &
                                                     PreparaStr(mRfcBenef) & "," &
                                                     PreparaStr(mNomBenef) & "," &
                                                     PreparaStr(mUuid) & "," &
                                                     PreparaStr(strDescPol) & "," &
                                                     PreparaStr(decTc) & "," &
                                                     PreparaStr(strMetPag) & "," &
                                                     PreparaStr(strNalExt) & ")"

            dapPol.InsertCommand = New SqlClient.SqlCommand(strPol, cnnBDCnt)
            ' Actualiza_DatosCnt runs whatever text is in strDatos, so this assignment is what
            ' actually sends the insert.
            strDatos = strPol
            Actualiza_DatosCnt()
            ' bolErrorPol is reset and then set by Actualiza_DatosCnt, so this check reflects only
            ' the header insert just made.
            If bolErrorPol = False Then
                ' Every detail row gets the same UUID, RFC and exchange rate (decTca) before the
                ' batch insert.
                For intI = 0 To davCdx2.Count - 1
                    davCdx2(intI)("aUuidCdx") = mUuid
                    davCdx2(intI)("aRfcCdx") = strRfcEmi
                    davCdx2(intI)("aTcCdx") = decTca
                Next
                Grabar_CdxCnt()
            End If
        Catch ex As Exception
            ' An exception in any step marks the posting as failed, so callers that check
            ' bolErrorPol treat it like a failed insert.
            bolErrorPol = True
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapPol.Dispose()
        End Try
        modMesOpe = strMesAnt
    End Sub

    ''' <summary>
    ''' Inserts every added row of table tabCdx2 into CntCdx through a data adapter, on its own
    ''' connection.
    ''' </summary>
    Private Sub Grabar_CdxCnt()
        Try
            cnnBDCntCdx.ConnectionString = modstrcnnBDCnt
            cnnBDCntCdx.Open()
            Dim cmdCdx2 As SqlClient.SqlCommand
            Dim strSql As String
            Dim strFechaG As String

            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
            ' Only the header key is placed in the SQL text; every other value comes per row from
            ' the parameters below.
            strSql = "Insert CntCdx (CntCdx_Clave,CntCdx_Cta,CntCdx_Nom,CntCdx_Des,CntCdx_Ref,CntCdx_Deb,CntCdx_Hab,CntCdx_Uuid,CntCdx_Rfc,CntCdx_Tc) " &
                "values ('" & strClavePol & "',@aCta,@aNom,@aDes,@aRef,@aDeb,@aHab,@aUuidCdx,@aRfcCdx,@aTcCdx)"
            cmdCdx2 = New SqlClient.SqlCommand(strSql)
            ' The fourth argument names the source column in tabCdx2 that supplies this parameter
            ' for each row.
            cmdCdx2.Parameters.Add("@aCta", SqlDbType.Char, 19, "aCta")
            cmdCdx2.Parameters.Add("@aNom", SqlDbType.Char, 100, "aNom")
            cmdCdx2.Parameters.Add("@aDes", SqlDbType.Char, 150, "aDes")
            cmdCdx2.Parameters.Add("@aRef", SqlDbType.Char, 8, "aRef")
            cmdCdx2.Parameters.Add("@aDeb", SqlDbType.Decimal, 9, "aDeb")
            cmdCdx2.Parameters.Add("@aHab", SqlDbType.Decimal, 9, "aHab")
            cmdCdx2.Parameters.Add("@aUuidCdx", SqlDbType.Char, 36, "aUuidCdx")
            cmdCdx2.Parameters.Add("@aRfcCdx", SqlDbType.Char, 20, "aRfcCdx")
            cmdCdx2.Parameters.Add("@aTcCdx", SqlDbType.Decimal, 9, "aTcCdx")
            cmdCdx2.Connection = cnnBDCntCdx
            dapCdx2.InsertCommand = cmdCdx2
            ' Update runs the InsertCommand once for each row in the Added state; a failure here
            ' is only shown and does not set bolErrorPol.
            dapCdx2.Update(dasCdx2, "tabCdx2")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCntCdx.Close()
            cnnBDCntCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos against the accounting database and reports failure through
    ''' bolErrorPol.
    ''' </summary>
    Private Sub Actualiza_DatosCnt()
        Try
            bolErrorPol = False
            ' The connection is disposed in Finally, so its connection string is set again on
            ' every call.
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCnt)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Grabar_poliza reads this flag to decide whether to write the detail lines.
            bolErrorPol = True
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error",
                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the row for strTipo in CntTipPol; bolExisteTipPol ends True only when a row is
    ''' actually read.
    ''' </summary>
    Private Sub Leer_TipPol()
        Try
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol WHERE CntTipPol_Clave = " & PreparaStr(strTipo)
            cmdTipPol = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlClient.SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader
            If darTipPol.HasRows Then
                If darTipPol.Read Then
                    Try
                        ' Column ordinal 1 supplies the description; if it cannot be read as a
                        ' string, the default text is kept.
                        strDescPol = darTipPol.GetString(1).Trim
                    Catch ex As Exception
                        strDescPol = "POLIZA DE INGRESOS"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Picks the month-specific folio procedure from modMesOpe, e.g. "03" gives Val 3, which
    ''' selects sp_Folio03Cnt; the type code is passed as its argument.
    ''' </summary>
    Private Sub Selecciona_strIncFolio()
        ' A month outside 1 to 12 matches no case and leaves strIncFolioCnt with its previous
        ' value.
        Select Case Val(modMesOpe)
            Case 1
                strIncFolioCnt = "EXEC dbo.sp_Folio01Cnt " & PreparaStr(modTipo)
            Case 2
                strIncFolioCnt = "EXEC dbo.sp_Folio02Cnt " & PreparaStr(modTipo)
            Case 3
                strIncFolioCnt = "EXEC dbo.sp_Folio03Cnt " & PreparaStr(modTipo)
            Case 4
                strIncFolioCnt = "EXEC dbo.sp_Folio04Cnt " & PreparaStr(modTipo)
            Case 5
                strIncFolioCnt = "EXEC dbo.sp_Folio05Cnt " & PreparaStr(modTipo)
            Case 6
                strIncFolioCnt = "EXEC dbo.sp_Folio06Cnt " & PreparaStr(modTipo)
            Case 7
                strIncFolioCnt = "EXEC dbo.sp_Folio07Cnt " & PreparaStr(modTipo)
            Case 8
                strIncFolioCnt = "EXEC dbo.sp_Folio08Cnt " & PreparaStr(modTipo)
            Case 9
                strIncFolioCnt = "EXEC dbo.sp_Folio09Cnt " & PreparaStr(modTipo)
            Case 10
                strIncFolioCnt = "EXEC dbo.sp_Folio10Cnt " & PreparaStr(modTipo)
            Case 11
                strIncFolioCnt = "EXEC dbo.sp_Folio11Cnt " & PreparaStr(modTipo)
            Case 12
                strIncFolioCnt = "EXEC dbo.sp_Folio12Cnt " & PreparaStr(modTipo)
        End Select
    End Sub

    ''' <summary>
    ''' Adjusts the payment amounts to the selected currency and then writes one receivables credit
    ''' line per row of davCdx.
    ''' </summary>
    Private Sub Grabar_Cxc()
        Dim aFac, aCli As String
        Dim bolExiste As Boolean
        Select Case cmbMon.SelectedIndex
            Case 0
                ' With currency index 0 and strTipMon "1", each amount is multiplied by the rate,
                ' e.g. 100 × 17.50 gives 1750; a row that fails to convert keeps its value.
                If strTipMon = "1" Then
                    For intJ = 0 To davCdx.Count - 1
                        Try
                            davCdx(intJ)("aCdxPag") = davCdx(intJ)("aCdxPag") * CDec(txtTca.Text)
                        Catch ex As Exception

                        End Try
                    Next intJ
                End If
            Case 1
                ' With currency index 1, the payment view is read for intFolio; when strTipMon is
                ' "0", each row of davFac gets the total from lblTotPag.
                strFac = "SELECT * FROM vwCdxPag WHERE aFol = " & PreparaStr(intFolio)
                Leer_Factura2()
                If strTipMon = "0" Then
                    For intJ = 0 To davFac.Count - 1
                        Try
                            davFac(intJ)("aCdxPag") = CDec(lblTotPag.Text)
                        Catch ex As Exception

                        End Try
                    Next
                End If
        End Select
        strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Try
            ' The rate stored on each line falls back to 1 when the text box is not numeric.
            decTca = txtTca.Text
        Catch ex As Exception
            decTca = 1
        End Try
        For intI = 0 To davCdx.Count - 1
            Try
                ' A null or non-numeric amount becomes 0, and the check below then skips that row.
                decHab = davCdx(intI)("aCdxPag")
            Catch ex As Exception
                decHab = 0
            End Try
            If cmbMon.SelectedIndex = 1 Then
                ' The dollar description includes the formatted amount, e.g. 1234.5 gives
                ' "1,234.50Dlls"; rounding to two decimals happens only after the text is built.
                strDes = "REP/" & lblFol.Text.Trim & ", " & Format(decHab, "#,###.00").ToString & "Dlls, " &
                    txtCon.Text.Trim
                decHab = Math.Round(decHab, 2)
            Else
                Try
                    strDes = "REP/" & lblFol.Text.Trim & ", " & txtCon.Text.Trim
                Catch ex As Exception
                    strDes = "REP/" & lblFol.Text.Trim
                End Try
                ' Only the non-dollar description is cut to its first 150 characters.
                If Len(strDes) > 150 Then
                    strDes = Mid(strDes, 1, 150)
                End If
            End If
            ' A payment is posted as a credit only, so the debit is always zero.
            decDeb = 0
            ' Zero or negative amounts write no line.
            If decHab > 0 Then
                Try
                    ' If aFac cannot be read, strFac keeps its value from the previous row.
                    strFac = davCdx(intI)("aFac")
                Catch ex As Exception

                End Try
                strClave = strFac & "01"
                Try
                    strCli = davCdx(intI)("aCli").ToString
                Catch ex As Exception
                    strCli = ""
                End Try
                Try
                    strNomCli = lblCli.Text.Trim
                Catch ex As Exception
                    strNomCli = ""
                End Try
                Grabar_CdxCxc()
            End If
        Next intI
    End Sub

    ''' <summary>
    ''' Builds and runs one CxcCdx insert from the shared fields that Grabar_Cxc set for the current
    ''' row.
    ''' </summary>
    Private Sub Grabar_CdxCxc()
        strClave = strFac & "01"
        ' When the payment year matches modAno, the first date comes from dtpFec; otherwise it
        ' comes from the payment date. strFechaG2 is always the payment date.
        If modAno = dtpFecPag.Value.Year.ToString Then
            strFechaG = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString
        Else
            strFechaG = Format(CDate(dtpFecPag.Text), "yyyyMMdd").ToString
        End If
        strFechaG2 = Format(CDate(dtpFecPag.Text), "yyyyMMdd").ToString
        Try
            ' The insert is positional with 16 values; strClavePol carries whatever key
            ' Grabar_poliza last built, so the call order decides which journal entry this line
            ' points to.
            strCdx = "INSERT INTO CxcCdx VALUES (" & PreparaStr(strClave) & "," &
                                                 PreparaStr(strFac) & "," &
                                                 PreparaStr("01") & "," &
                                                 PreparaStr(strCli) & "," &
                                                 PreparaStr(strNomCli) & "," &
                                                 PreparaStr("1") & "," &
                                                 PreparaStr(decDeb) & "," &
                                                 PreparaStr(decHab) & "," &
                                                 PreparaStr(strFechaG) & "," &
                                                 PreparaStr(strFechaG2) & "," &
                                                 PreparaStr(strDes) & "," &
                                                 PreparaStr(decTca) & "," &
                                                 PreparaStr(mCveTip) & "," &
                                                 PreparaStr(strClavePol) & "," &
                                                 PreparaStr(mCveBan) & "," &
                                                 PreparaStr(intFolio) & ")"
            dapCdx.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx
            Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error",
                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos against the receivables database; unlike Actualiza_DatosCnt, it sets no error
    ''' flag, so a failure is only shown to the user.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error",
                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub

    Private Sub AltaDeClientesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltaDeClientesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmAltaClientes As New frmFac_AltaClientes
        FrmAltaClientes.ShowDialog()
        txtCli.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' mBco = 0 marks an issuing-bank lookup; the dialog leaves its choice in shared fields, and
    ''' those are copied into the issuing-bank boxes once it closes.
    ''' </summary>
    Private Sub ConsultarBancosSatToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConsultarBancosSatToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mBco = 0
        Dim FrmConsultaBcoSat As New frmFac_ConsultaBcoSat
        FrmConsultaBcoSat.ShowDialog()
        txtRfcBcoEmi.Text = mRfcBcoEmi
        txtNomBcoEmi.Text = mNomBcoEmi
        ' The account box is cleared, so a new bank never keeps an account number from the
        ' previous one.
        txtCtaBcoEmi.Text = ""
        mNumBcoEmi = mCveBcoSat
        strBcoEmi = mCveSat
        Cursor.Current = Cursors.Default
        txtRfcBcoRec.Focus()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Cursor.Current = Cursors.WaitCursor
        ' mBco = 1 marks a receiving-bank lookup; the results go to the receiving-bank fields
        ' instead.
        mBco = 1
        Dim FrmConsultaBcoSat As New frmFac_ConsultaBcoSat
        FrmConsultaBcoSat.ShowDialog()
        txtRfcBcoRec.Text = mRfcBcoRec
        txtNomBcoRec.Text = mNomBcoRec
        txtCtaBcoRec.Text = ""
        mNumBcoRec = mCveBcoSat
        strBcoRec = mCveSat
        Cursor.Current = Cursors.Default
        txtFac.Focus()
    End Sub

    Private Sub AltaRfcBancoSatToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AltaRfcBancoSatToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmAltaBcoSat As New frmFac_AltaBcoSat
        FrmAltaBcoSat.ShowDialog()
        txtRfcBcoEmi.Focus()
    End Sub

    Private Sub AltaRfcBancoSatToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles AltaRfcBancoSatToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim FrmAltaBcoSat As New frmFac_AltaBcoSat
        FrmAltaBcoSat.ShowDialog()
        txtRfcBcoRec.Focus()
    End Sub

    ''' <summary>
    ''' Loads parameter row "0001" from OpePrm, reading values by fixed column ordinal; any value
    ''' that cannot be read falls back to "0" or an empty string.
    ''' </summary>
    Private Sub Leer_Parametros()
        mTipFac = "0"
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
                    Try
                        mTipFac = darOpe.GetString(123)
                    Catch ex As Exception
                        mTipFac = "0"
                    End Try
                    Try
                        mCveBan = darOpe.GetString(148)
                    Catch ex As Exception
                        mCveBan = ""
                    End Try

                    Try
                        mCveBcoSatRec = darOpe.GetString(150)
                    Catch ex As Exception
                        mCveBcoSatRec = ""
                    End Try
                    ' The stored bank key also becomes the current selection, so the lookups below
                    ' start from it.
                    mCveBcoSat = mCveBcoSatRec
                    Try
                        mCtaBcoSatRec = darOpe.GetString(151).Trim
                    Catch ex As Exception
                        mCtaBcoSatRec = ""
                    End Try
                    mCtaBcoRec = mCtaBcoSatRec
                    ' When staCnx is "1", the bank comes from Leer_BcoCnt; otherwise Leer_BancoSat
                    ' resolves strNumBcoSat and its strRfc and strBco results fill the
                    ' receiving-bank fields.
                    If staCnx = "1" Then
                        Leer_BcoCnt()
                    Else
                        strNumBcoSat = mCveBcoSatRec
                        mNomBcoRec = ""
                        mRfcBcoRec = ""
                        Leer_BancoSat()
                        mNumBcoRec = strNumBcoSat
                        mRfcBcoRec = strRfc
                        mNomBcoRec = strBco
                        mCtaBcoRec = mCtaBcoSatRec
                        txtRfcBcoRec.Text = mRfcBcoRec
                        txtNomBcoRec.Text = mNomBcoRec
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader may never have been created if the open or the query failed, hence the
            ' Nothing check.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Enter or Down confirms the bank code; an empty or zero code is cleared and focus stays on
    ''' the box.
    ''' </summary>
    Private Sub txtBan_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBan.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtBan.Text) = 0 Or Val(txtBan.Text) = 0 Then
                txtBan.Text = ""
                txtBan.Focus()
            Else
                If staCnx = "1" Then
                    ' Left-pads the code to two digits, e.g. "5" becomes "05", before the lookup.
                    txtBan.Text = StrDup(2 - Len(txtBan.Text), "0") & txtBan.Text
                    ' Leer_Banco sets mCveBcoSat, which is then passed to Leer_BancoSat to fill
                    ' the receiving bank's RFC and name.
                    Leer_Banco()
                    strNumBcoSat = mCveBcoSat
                    mNomBcoRec = ""
                    mRfcBcoRec = ""
                    Leer_BancoSat()
                    mNumBcoRec = strNumBcoSat
                    mRfcBcoRec = strRfc
                    mNomBcoRec = strBco
                    txtRfcBcoRec.Text = mRfcBcoRec
                    txtNomBcoRec.Text = mNomBcoRec
                    txtCtaBcoRec.Text = mCtaBcoRec
                    txtFac.Focus()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Allows only digits and control characters; Enter, Tab and Escape are also suppressed as key
    ''' characters, so KeyDown alone handles Enter.
    ''' </summary>
    Private Sub txtBan_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBan.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        Else

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub txtBan_TextChanged(sender As Object, e As System.EventArgs) Handles txtBan.TextChanged
        ' Typing a full-length code runs the same lookup as pressing Enter, but without padding,
        ' because the text already fills MaxLength.
        If Len(txtBan.Text) = txtBan.MaxLength Then
            If staCnx = "1" Then
                Leer_Banco()
                mNomBcoRec = ""
                mRfcBcoRec = ""
                strNumBcoSat = mCveBcoSat
                Leer_BancoSat()
                mNumBcoRec = strNumBcoSat
                mNomBcoRec = strBco
                mRfcBcoRec = strRfc
                txtRfcBcoRec.Text = mRfcBcoRec
                txtNomBcoRec.Text = mNomBcoRec
                txtCtaBcoRec.Text = mCtaBcoRec
                txtFac.Focus()
            End If
        End If
    End Sub
End Class
