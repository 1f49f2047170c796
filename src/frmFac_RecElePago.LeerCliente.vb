' Loads a customer row from OpeCli into the form's shared fields and controls, and holds helpers
' for city lookup, receipt numbering and counters. Leer_cli does the full load, filling name,
' address, e-mail, accounts, bank and combo selections. It calls Leer_Ciudad, optionally
' Leer_Zona, and Leer_BancoSat, handing data over by setting shared fields before each call and
' reading them afterwards. Leer_cli2 and Leer_cli3 fetch only the tax-id and account columns, for
' another key or database. Leer_Folio proposes the next receipt number and checks it through
' Valida_Folio, while Genera_Folio and Genera_folioCnt run stored command text and keep the scalar
' result. Each database method opens its own connection, closes it in Finally and shows caught
' errors in a message box.
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Looks up the customer keyed by strCveCli and copies the first matching row into module
    ''' fields, labels and combos. Only the tax-id, bank, account and credit-days fields are blanked
    ''' first, so when no row matches, every other field keeps what an earlier call left there.
    ''' </summary>
    Private Sub Leer_cli()
        mCliRfc = ""
        mBcoEmi = ""
        mCtaEmi = ""
        mDiasCred = ""
        mNumBcoEmi = ""
        mCliRfcXml = ""
        Try
            bolExisteCli = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' Columns are read below by ordinal position, so the column order of OpeCli is part of
            ' this method's contract; with SELECT *, any change to the table layout shifts every
            ' index used here.
            strCli = "SELECT * FROM OpeCli" _
                           & " WHERE OpeCli_Cve = " & PreparaStr(strCveCli)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader()

            If darCli.HasRows Then
                If darCli.Read Then
                    ' The key kept in mCliCve comes from the text box, not from the row.
                    mCliCve = txtCli.Text.Trim()
                    ' Each column is read in its own Try because GetString throws on NULL or
                    ' non-string values; such a column becomes an empty string and the rest of the
                    ' load goes on.
                    Try
                        mCliRfc = darCli.GetString(1).Trim()
                    Catch exc As Exception
                        mCliRfc = ""
                    End Try
                    ' mCliRfcXml keeps the value as stored. Eliminar_CaracteresRfc works through
                    ' the shared field mCli, so the value is handed over in mCli and the processed
                    ' result is read back into mCliRfc.
                    mCliRfcXml = mCliRfc
                    mCli = mCliRfc
                    Eliminar_CaracteresRfc()
                    mCliRfc = mCli

                    Try
                        mCliCurp = darCli.GetString(11).Trim()
                    Catch exc As Exception
                        mCliCurp = ""
                    End Try
                    Try
                        lblCli.Text = darCli.GetString(2).Trim()
                    Catch exc As Exception
                        lblCli.Text = ""
                    End Try
                    ' mCliNom is taken from the label so it always equals the displayed name,
                    ' empty when column 2 could not be read.
                    mCliNom = lblCli.Text.Trim()
                    Try
                        mCliDom = darCli.GetString(3).Trim()
                    Catch exc As Exception
                        mCliDom = ""
                    End Try
                    Try
                        mCliCol = darCli.GetString(4).Trim()
                    Catch exc As Exception
                        mCliCol = ""
                    End Try
                    Try
                        mCliCp = darCli.GetString(6).Trim()
                    Catch exc As Exception
                        mCliCp = ""
                    End Try
                    Try
                        strCveCiu = darCli.GetString(5).Trim()
                    Catch exc As Exception
                        strCveCiu = ""
                    End Try
                    ' Leer_Ciudad reads strCveCiu, so it must follow the assignment above. It uses
                    ' a separate connection because darCli is still open on cnnBDOpe, and a
                    ' SqlConnection without multiple active result sets allows only one open
                    ' reader.
                    Leer_Ciudad()
                    Try
                        mCliFol = darCli.GetString(10).Trim()
                    Catch exc As Exception
                        mCliFol = ""
                    End Try
                    Try
                        strEmail = darCli.GetString(9).Trim()
                    Catch exc As Exception
                        strEmail = ""
                    End Try
                    strEmail1 = strEmail

                    Try
                        ' Column 16 is read twice, here into strCtaCli and further down into
                        ' strCtaContab, so both end with the same value.
                        strCtaCli = darCli.GetString(16).Trim()
                    Catch exc As Exception
                        strCtaCli = ""
                    End Try
                    Try
                        intDias = darCli.GetInt32(22)
                    Catch exc As Exception
                        intDias = 0
                    End Try
                    ' A NULL or non-integer credit-days column becomes 0, so mDiasCred becomes
                    ' "0".
                    mDiasCred = intDias.ToString()
                    Try
                        strZona = darCli.GetString(24).Trim()
                    Catch exc As Exception
                        strZona = ""
                    End Try
                    ' The zone fields get defaults first; when the character at position 34 of
                    ' modVecFac is anything but "1", Leer_Zona is skipped and these defaults
                    ' stand.
                    strCta2 = ""
                    strDesCta2 = ""
                    strIvaZon = "0"
                    strEmaZon = ""
                    If Mid(modVecFac, 34, 1) = "1" Then
                        Leer_Zona()
                    End If

                    Try
                        mNomCom = darCli.GetString(25).Trim()
                    Catch exc As Exception
                        mNomCom = ""
                    End Try
                    Try
                        mCliNum = darCli.GetString(26).Trim()
                    Catch exc As Exception
                        mCliNum = ""
                    End Try
                    Try
                        mCliMun = darCli.GetString(27).Trim()
                    Catch exc As Exception
                        mCliMun = ""
                    End Try
                    Try
                        strEmail2 = darCli.GetString(28).Trim()
                    Catch exc As Exception
                        strEmail2 = ""
                    End Try
                    Try
                        intRegFis = darCli.GetInt32(30)
                    Catch exc As Exception
                        intRegFis = 0
                    End Try
                    Try
                        ' Setting SelectedIndex outside the combo's item range throws, so a stored
                        ' value beyond the list falls back to the first item.
                        cmbRegFis.SelectedIndex = intRegFis
                    Catch exc As Exception
                        cmbRegFis.SelectedIndex = 0
                    End Try

                    Try
                        strCtaContab = darCli.GetString(16).Trim()
                    Catch exc As Exception
                        strCtaContab = ""
                    End Try
                    Try
                        strDescContab = darCli.GetString(17).Trim()
                    Catch exc As Exception
                        strDescContab = ""
                    End Try
                    Try
                        strCtaComp = darCli.GetString(18).Trim()
                    Catch exc As Exception
                        strCtaComp = ""
                    End Try
                    Try
                        strDescComp = darCli.GetString(19).Trim()
                    Catch exc As Exception
                        strDescComp = ""
                    End Try

                    Try
                        mBcoEmi = darCli.GetString(34).Trim()
                    Catch exc As Exception
                        mBcoEmi = ""
                    End Try
                    ' mNumBcoEmi keeps the raw bank code from column 34. strNumBcoSat is the input
                    ' to Leer_BancoSat, and its results come back in strNumBcoSat, strBco and
                    ' strRfc, so these must be set before the call and read only after it.
                    mNumBcoEmi = mBcoEmi
                    strNumBcoSat = mBcoEmi
                    mRfcBcoEmi = ""
                    mNomBcoEmi = ""
                    Leer_BancoSat()
                    mBcoEmi = strNumBcoSat
                    mNomBcoEmi = strBco
                    mRfcBcoEmi = strRfc
                    Try
                        mCtaEmi = darCli.GetString(35).Trim()
                    Catch exc As Exception
                        mCtaEmi = ""
                    End Try
                    mCtaBcoEmi = mCtaEmi
                    Try
                        intForPag = darCli.GetInt32(31)
                    Catch exc As Exception
                        intForPag = 0
                    End Try
                    Try
                        ' Same fallback as for cmbRegFis: an out-of-range stored value selects the
                        ' first item.
                        cmbForPag.SelectedIndex = intForPag
                    Catch exc As Exception
                        cmbForPag.SelectedIndex = 0
                    End Try

                    'Lee regimen fiscal
                    mCliCol = Mid(cmbRegFis.SelectedItem, 1, 3)
                    ' The line above reuses mCliCol, which held the column-4 value, for the first
                    ' three characters of the selected regime item. The loop selects indexes 0 to
                    ' 19 in turn and stops at the first item with that prefix, leaving it selected
                    ' and its full text in mCliCol. For example, if index 5 was selected, starting
                    ' "ABC", and index 2 also starts "ABC", it stops at 2. Because the original
                    ' item itself matches, it stops at or before that index; an original index
                    ' above 19 with no earlier match ends on 19 with mCliCol holding only the
                    ' prefix.
                    intXX = 0
                    Do
                        cmbRegFis.SelectedIndex = intXX
                        If Mid(cmbRegFis.SelectedItem, 1, 3) = mCliCol Then
                            mCliCol = cmbRegFis.SelectedItem
                            Exit Do
                        End If
                        intXX = intXX + 1
                    Loop While intXX <= 19
                    ' Reached only when the whole row was processed without an exception escaping
                    ' to the outer Catch.
                    bolExisteCli = True
                End If
            End If

        Catch ex As Exception
            ' Any failure that escapes, such as the connection not opening, shows its message and
            ' leaves bolExisteCli False.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The reader is closed before its connection, and the connection is closed in every
            ' case, found or not.
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same customer lookup as Leer_cli, but it fills only strCliRfc and the four account fields
    ''' from columns 16 to 19, and chooses the database by intFacBD.
    ''' </summary>
    Private Sub Leer_cli2()
        strCliRfc = ""
        Try
            bolExisteCli = False
            ' intFacBD 0 uses modstrcnnBDOpe, 1 uses strcnnBDOpeAnt and 2 uses strcnnBDOpeAnt2.
            ' Any other value leaves the connection closed, so ExecuteReader throws, the Catch
            ' shows the message and bolExisteCli stays False.
            Select Case intFacBD
                Case 0
                    cnnBDOpe.ConnectionString = modstrcnnBDOpe
                    cnnBDOpe.Open()
                Case 1
                    cnnBDOpe.ConnectionString = strcnnBDOpeAnt
                    cnnBDOpe.Open()
                Case 2
                    cnnBDOpe.ConnectionString = strcnnBDOpeAnt2
                    cnnBDOpe.Open()
            End Select

            strCli = "SELECT * FROM OpeCli" _
                           & " WHERE OpeCli_Cve = " & PreparaStr(strCveCli)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader()

            If darCli.HasRows Then
                If darCli.Read Then

                    ' Unlike Leer_cli, the value is stored as read, without passing through
                    ' Eliminar_CaracteresRfc.
                    Try
                        strCliRfc = darCli.GetString(1).Trim()
                    Catch exc As Exception
                        strCliRfc = ""
                    End Try
                    Try
                        strCtaContab = darCli.GetString(16).Trim()
                    Catch exc As Exception
                        strCtaContab = ""
                    End Try
                    Try
                        strDescContab = darCli.GetString(17).Trim()
                    Catch exc As Exception
                        strDescContab = ""
                    End Try
                    Try
                        strCtaComp = darCli.GetString(18).Trim()
                    Catch exc As Exception
                        strCtaComp = ""
                    End Try
                    Try
                        strDescComp = darCli.GetString(19).Trim()
                    Catch exc As Exception
                        strDescComp = ""
                    End Try

                    bolExisteCli = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads account columns 16 to 19 for the key in strCveCli3 into the fields ending in 3,
    ''' leaving those filled by Leer_cli and Leer_cli2 untouched, so two customers' accounts can be
    ''' held at once. strCliRfc is cleared here but never filled.
    ''' </summary>
    Private Sub Leer_cli3()
        strCliRfc = ""
        Try
            bolExisteCli = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strCli = "SELECT * FROM OpeCli" _
                           & " WHERE OpeCli_Cve = " & PreparaStr(strCveCli3)
            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpe)
            darCli = cmdCli.ExecuteReader()

            If darCli.HasRows Then
                If darCli.Read Then
                    Try
                        strCtaContab3 = darCli.GetString(16).Trim()
                    Catch exc As Exception
                        strCtaContab3 = ""
                    End Try
                    Try
                        strDescContab3 = darCli.GetString(17).Trim()
                    Catch exc As Exception
                        strDescContab3 = ""
                    End Try
                    Try
                        strCtaComp3 = darCli.GetString(18).Trim()
                    Catch exc As Exception
                        strCtaComp3 = ""
                    End Try
                    Try
                        strDescComp3 = darCli.GetString(19).Trim()
                    Catch exc As Exception
                        strDescComp3 = ""
                    End Try
                    bolExisteCli = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resolves strCveCiu against OpeCiu and fills mCliCiu, mCliEdo and mCliPai from columns 1 to
    ''' 3. When no city row matches, those fields are not cleared and keep their earlier values.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()

            strCiu = "SELECT * FROM OpeCiu" _
                           & " WHERE OpeCiu_Cve = " & PreparaStr(strCveCiu)
            cmdCiu = New SqlClient.SqlCommand(strCiu, cnnBDOpeCiu)
            dapCiu.SelectCommand = New SqlClient.SqlCommand(strCiu, cnnBDOpeCiu)
            darCiu = cmdCiu.ExecuteReader()

            If darCiu.HasRows Then
                If darCiu.Read Then
                    Try
                        mCliCiu = darCiu.GetString(1).Trim()
                    Catch exc As Exception
                        mCliCiu = ""
                    End Try
                    Try
                        mCliEdo = darCiu.GetString(2).Trim()
                    Catch exc As Exception
                        mCliEdo = ""
                    End Try
                    Try
                        mCliPai = darCiu.GetString(3).Trim()
                    Catch exc As Exception
                        mCliPai = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiu.Dispose()
            dapCiu.Dispose()
            darCiu.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is written back here: the method reads the last number from column 18 of the OpeFol
    ''' row keyed "0001", adds one, zero-pads it and shows it in lblFol as the proposed receipt
    ''' number.
    ''' </summary>
    Private Sub Leer_Folio()
        'Recupera el número de serie de facturacion de la tabla de folios
        Try
            intFolio = 0

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strFol = "SELECT * FROM OpeFol" _
                & " WHERE OpeFol_Cve = " & PreparaStr("0001")
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDOpe)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpe)
            darFol = cmdFol.ExecuteReader()

            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        strSer = mFeSer
                        lblSer.Text = mFeSer
                        Try
                            ' A NULL or unreadable counter counts as 0, so the first proposed
                            ' number is 1.
                            intFolio = darFol.GetInt32(18)
                        Catch exc As Exception
                            intFolio = 0
                        End Try
                        intFolio = intFolio + 1
                        ' With modintDigFac 6 and a stored 41, the folio is 42 and shows as
                        ' "000042". A number longer than modintDigFac sets the width to 8 for this
                        ' and later calls, so 1234567 shows as "01234567". A number over 8 digits
                        ' gives StrDup a negative count, which throws, and the Catch below clears
                        ' lblFol.
                        If Len(intFolio.ToString) > modintDigFac Then
                            modintDigFac = 8
                        End If
                        strFolio = StrDup(modintDigFac - Len(intFolio.ToString), "0") & intFolio.ToString
                        lblFol.Text = strFolio
                        ' Valida_Folio opens its own connection because darFol is still open on
                        ' cnnBDOpe. It also reuses cmdFol, dapFol and darFol, so afterwards those
                        ' fields refer to its objects, and the first reader is released when
                        ' cnnBDOpe is closed in Finally.
                        Valida_Folio()
                        If bolExisteFol = True Then
                            ' A number already present in OpeDocPag shows the message and closes
                            ' the form.
                            MessageBox.Show("El número de recibo " + lblFol.Text + " ya existe " & vbCr, "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                            Me.Close()
                        End If

                    Catch exc As Exception
                        lblFol.Text = ""
                    End Try
                    ' bolExisteFol is set True whenever the OpeFol row was read, whatever
                    ' Valida_Folio found.
                    bolExisteFol = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' strFolio and mFeFol follow whatever lblFol holds: the new number, empty after a
        ' formatting failure, or its earlier text when no OpeFol row exists or the query failed.
        strFolio = lblFol.Text.Trim()
        mFeFol = strFolio
    End Sub

    ''' <summary>
    ''' Sets bolExisteFol True when any OpeDocPag row has OpeDocPag_Fol equal to intFolio. The
    ''' unpadded integer is compared, not the zero-padded text, and rows are only detected with
    ''' HasRows, never read. On an error the flag stays False.
    ''' </summary>
    Private Sub Valida_Folio()
        bolExisteFol = False
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()

            'Verifica que el folio no exista en OpeDocPag
            strFol = "SELECT * FROM OpeDocPag" _
                & " WHERE OpeDocPag_Fol = " & PreparaStr(intFolio)
            cmdFol = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader()

            If darFol.HasRows Then
                bolExisteFol = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs the command text in strIncFolioRp and stores its scalar result in intFolio through an
    ''' implicit conversion to Integer. If the command or the conversion fails, the message is shown
    ''' and intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_Folio()
        'Incrementa el número de serie de facturacion
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdFolio = New SqlClient.SqlCommand(strIncFolioRp, cnnBDOpe)
            intFolio = cmdFolio.ExecuteScalar()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Genera_Folio, but it uses strIncFolioCnt on modstrcnnBDCnt and stores the result in
    ''' intFolioCnt. The database it reaches depends on modstrcnnBDCnt, which Reasignar_Conexion
    ''' overwrites.
    ''' </summary>
    Private Sub Genera_folioCnt()
        'Incrementa el número de serie de facturacion
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDCnt
            cnnBDCntfolio.Open()

            cmdFolio = New SqlClient.SqlCommand(strIncFolioCnt, cnnBDCntfolio)
            intFolioCnt = cmdFolio.ExecuteScalar()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the entry boxes for a new record, with txtPar set to "1" instead of left empty.
    ''' </summary>
    Private Sub Inicializa_Registro()
        txtFac.Text = ""
        txtFac.Text = ""
        txtSalAnt.Text = ""
        txtPar.Text = "1"
        txtPago.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the form's connection strings into the module-level ones, so later calls such as
    ''' Genera_folioCnt use strcnnBDCnt. modstrcnnBDOpe, used by the lookups above, is left
    ''' unchanged.
    ''' </summary>
    Private Sub Reasignar_Conexion()
        modstrcnnBDCnt = strcnnBDCnt
        modstrcnnBDCxc = strcnnBDCxc
    End Sub

End Class
