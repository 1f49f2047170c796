' Builds the accounting entry for a customer payment receipt as debit and credit lines in the
' davCdx2 grid, using bank, document and parameter rows read from SQL Server. Crear_PolizaContab
' picks which lines to post from the payment currency index in cmbMon and the strTipMon flag. For
' each line it sets the shared fields strCta, strNom, decDeb and decHab and then calls
' Registra_EnGrid2, which turns those fields into a grid row. Customer credits come from each row
' of davCdx through Abono_clientes, and IVA transfer lines are added when the parameter vector
' allows it. Carga_FormatoGrid2 must have filled davCdx2 first so the target columns exist, and
' Calcula_total2 refreshes the debit and credit totals at the end.
Imports System.Data.SqlClient
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the customer's SAT bank (mBcoEmi) and then the transfer account (mCtaEmi). The second
    ''' check runs only if the first passes. On the first blank value it flags txtCli, re-enables
    ''' it, moves focus there and returns False so the caller can stop.
    ''' </summary>
    Private Function ValidaBcoSat() As Boolean
        If mBcoEmi = "" Then
            Beep()
            ErrorProv.SetError(txtCli, "El cliente no tiene asignado banco SAT")
            txtCli.Enabled = True
            txtCli.Focus()
            Return False
        Else
            ' Setting an empty message removes any earlier error icon, so a problem that has been
            ' corrected stops showing.
            ErrorProv.SetError(txtCli, "")
        End If
        If mCtaEmi = "" Then
            Beep()
            ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta bancaria para transferencias")
            txtCli.Enabled = True
            txtCli.Focus()
            Return False
        Else
            ErrorProv.SetError(txtCli, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads the ChpBan row whose number matches txtBan into the bank name, account, ledger
    ''' account, complementary ledger account and SAT key fields. Each column is read in its own
    ''' Try, so a null or non-string value leaves only that field blank. If no row matches, the
    ''' fields keep their previous values and bolExisteBan stays False.
    ''' </summary>
    Private Sub Leer_Banco()
        'Identificar el banco del cliente
        Try
            'Limpia la consulta
            bolExisteBan = False
            'Conectar banco
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strBan = "SELECT * FROM ChpBan WHERE ChpBan_Num = " & PreparaStr(txtBan.Text)
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDCnt)
            darBan = cmdBan.ExecuteReader()
            If darBan.HasRows Then
                If darBan.Read Then
                    'Obtiene el valor del Nom del Banco
                    Try
                        mNomBcoRec = darBan.GetString(1).Trim
                    Catch ex As Exception
                        mNomBcoRec = ""
                    End Try
                    'Obtiene el valor de la cta del Banco
                    Try
                        mCtaBcoRec = darBan.GetString(3).Trim
                    Catch ex As Exception
                        mCtaBcoRec = ""
                    End Try
                    'Obtiene el valor del Cnt del Banco
                    Try
                        mCntBcoRec = darBan.GetString(4).Trim
                    Catch ex As Exception
                        mCntBcoRec = ""
                    End Try
                    'Obtiene el valor del Cnt del Banco Complementario
                    Try
                        mCntBcoComRec = darBan.GetString(7).Trim
                    Catch ex As Exception
                        mCntBcoComRec = ""
                    End Try
                    'Obtiene la Clave del banco según el SAT
                    Try
                        mCveBcoSat = darBan.GetString(12).Trim
                    Catch ex As Exception
                        mCveBcoSat = ""
                    End Try
                    ' This must come after column 7 is read because it uses mCntBcoComRec as its
                    ' lookup key. It opens cnnBDCnt2 because cnnBDCnt still has darBan open, and a
                    ' SqlConnection normally allows one open reader at a time.
                    Leer_BancoCtaComp()
                    ' Set after the nested call, so the flag ends True whenever the bank row was
                    ' found, even if the complementary account lookup found nothing.
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Runs whether or not the query failed, so the connection is closed and disposed each
            ' time.
            cmdBan.Dispose()
            dapBan.Dispose()
            darBan.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up mCntBcoComRec in the CntCat account catalog and keeps column 1 as the complementary
    ''' account name. The name is blanked first, so a key with no match leaves mNomBcoComRec empty
    ''' rather than holding a previous bank's name.
    ''' </summary>
    Private Sub Leer_BancoCtaComp()
        'Identificar el banco del cliente
        Try
            'Limpia la consulta
            bolExisteBan = False
            mNomBcoComRec = ""
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            strBan = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(mCntBcoComRec)
            cmdBan = New SqlClient.SqlCommand(strBan, cnnBDCnt2)
            dapBan.SelectCommand = New SqlClient.SqlCommand(strBan, cnnBDCnt2)
            darBan = cmdBan.ExecuteReader()
            If darBan.HasRows Then
                If darBan.Read Then
                    'Obtiene el valor del Nom del Banco
                    Try
                        mNomBcoComRec = darBan.GetString(1).Trim
                    Catch ex As Exception
                        mNomBcoComRec = ""
                    End Try
                    bolExisteBan = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBan.Dispose()
            dapBan.Dispose()
            darBan.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    Private Sub Crear_PolizaContab()
        'Genera registros temporales para luego guardarlos en las tablas del SQL
        bolNuevoCdx = True
        'Genera la cuenta del banco
        strCon = txtCon.Text.Trim
        ' Every line of the entry uses strCon as its description (Registra_EnGrid2 writes it to
        ' aDes), so a 200-character concept is cut to its first 150 characters.
        If Len(strCon) > 150 Then
            strCon = Mid(strCon, 1, 150)
        End If
        strRef = ""
        decDif = 0
        strMon = "0"
        ' Index 0 and index 1 of cmbMon select two different sets of lines. Inside each, strTipMon
        ' "0" or "1" decides whether complementary or exchange lines are added. Any other value
        ' posts nothing here and goes straight to the IVA check.
        Select Case cmbMon.SelectedIndex
            Case 0
                Select Case strTipMon
                    Case "0"
                        strCta = mCntBcoRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' An early exit leaves any lines already added in davCdx2 and skips
                            ' the IVA lines and the total refresh.
                            Exit Sub
                        End If
                        strNom = mNomBcoRec
                        ' CDec throws if lblTotPag does not hold a number, because this call has
                        ' no Try. A zero total posts no bank line.
                        decDeb = CDec(lblTotPag.Text)
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        'Hace los registros de abonos de las cuentas de clientes
                        Abono_clientes()
                    Case "1"
                        strCta = mCntBcoRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = mNomBcoRec
                        decDeb = CDec(lblTotPag.Text)
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        'Hace los registros de abonos de las cuentas de clientes
                        Abono_clientes()
                        ' This has to follow Abono_clientes, because the amount below uses the
                        ' decTotDlsCli it just computed.
                        strCta = strCtaComp
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta complementaria de bancoss no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = strDescComp
                        decDeb = 0
                        ' The difference between the amount received and the customer credits goes
                        ' to the complementary account. For example, a total of 1,200 with credits
                        ' of 1,000 gives a 200 credit. If the credits equal or exceed the total,
                        ' no line is posted.
                        decHab = CDec(lblTotPag.Text) - decTotDlsCli
                        If decHab > 0 Then
                            Registra_EnGrid2()
                        End If
                End Select
            Case 1
                Select Case strTipMon
                    Case "0"
                        ' With index 1 the bank fields are reloaded from ChpBan before use. With
                        ' index 0 they are used as they were already loaded.
                        Leer_Banco()
                        strCta = mCntBcoRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = mNomBcoRec
                        decDeb = CDec(lblTotPag.Text)
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        strCta = mCntBcoComRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta complementaria de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = mNomBcoComRec
                        ' The complementary debit is built up from zero as the sum of every
                        ' aCdxPag in davCdx. A value that cannot be converted counts as 0.
                        decDeb = 0
                        'Hace los registros de abonos de las cuentas de clientes
                        For intJ = 0 To davCdx.Count - 1
                            Try
                                decPagT = CDec(davCdx.Item(intJ).Item("aCdxPag").ToString)
                            Catch ex As Exception
                                decPagT = 0
                            End Try
                            decDeb = decDeb + decPagT
                        Next
                        ' Payments minus the amount received: payments of 1,150 against a total of
                        ' 1,000 give a 150 debit. A zero or negative result posts no line.
                        decDeb = decDeb - CDec(lblTotPag.Text)
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        'Hace los registros de abonos de las cuentas de clientes
                        Abono_clientes()
                    Case "1"
                        Leer_Banco()
                        strCta = mCntBcoRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = mNomBcoRec
                        decDeb = CDec(lblTotPag.Text)
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        strCta = mCntBcoComRec
                        If strCta = "" Then
                            Beep()
                            MessageBox.Show("La cuenta complementaria de bancos no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                        strNom = mNomBcoComRec
                        Try
                            ' Exchange difference from the rate in txtTca. For example, 100 at a
                            ' rate of 17.5 gives 1,750 − 100 = 1,650. A non-numeric rate makes it
                            ' 0, so no line is posted.
                            decDeb = CDec(lblTotPag.Text) * CDec(txtTca.Text) - CDec(lblTotPag.Text)
                        Catch ex As Exception
                            decDeb = 0
                        End Try
                        decHab = 0
                        If decDeb > 0 Then
                            Registra_EnGrid2()
                        End If
                        'Hace los registros de abonos de las cuentas de clientes
                        Abono_clientes()
                        ' This credit repeats the exchange amount computed above on strCtaComp3,
                        ' so it balances the complementary debit.
                        strCta = strCtaComp3
                        strNom = strDescComp3
                        decDeb = 0
                        Try
                            decHab = CDec(lblTotPag.Text) * CDec(txtTca.Text) - CDec(lblTotPag.Text)
                        Catch ex As Exception
                            decHab = 0
                        End Try
                        If decHab > 0 Then
                            Registra_EnGrid2()
                        End If
                End Select
        End Select
        'Aplicación del IVA
        If Mid(modVecFac, 106, 1) = "1" Then
            ' IVA lines are added only when character 106 of modVecFac (Mid counts from 1) is "1".
            ' A shorter vector returns "" and skips them.
            Aplicacion_Iva()
        End If
        decDif = 0
        'Actualiza el pantalla grid
        Calcula_total2()
    End Sub

    ''' <summary>
    ''' Adds up aAplIva over every davCdx row. When the sum is positive, it debits the IVA account
    ''' modCtaIvaF and credits mCtaIvaPorPag for the same amount, so the two lines keep the entry
    ''' balanced. A zero or negative sum adds nothing.
    ''' </summary>
    Private Sub Aplicacion_Iva()
        decAplIva = 0
        For intI = 0 To davCdx.Count - 1
            decAplIva = decAplIva + CDec(davCdx.Item(intI).Item("aAplIva"))
        Next
        decIvaX = decAplIva
        Select Case strTipMon
            Case "0"
                'Moneda en dólares
                Select Case cmbMon.SelectedIndex
                    Case 0
                        decPago = decTot
                    Case 1
                        decPago = CDec(decPagOri) * CDec(txtTca.Text)
                End Select
            Case "1"
                'Moneda en Pesos
                Select Case cmbMon.SelectedIndex
                    Case 0
                        decPago = decPagOri
                    Case 1
                        decPago = CDec(decPagOri) * CDec(txtTca.Text)
                End Select
        End Select
        ' Both lines use decIvaX. The decPago value set above does not enter into them.
        If decIvaX > 0 Then
            strCta = modCtaIvaF
            strNom = modNomCtaIvaF
            decDeb = decIvaX
            decHab = 0
            Registra_EnGrid2()
            strCta = mCtaIvaPorPag
            strNom = mNomCtaIvaPorPag
            decDeb = 0
            decHab = decIvaX
            Registra_EnGrid2()
        End If
    End Sub

    ''' <summary>
    ''' Picks the database for the document's year and reads its IVA into decIvaX. The current year
    ''' (modAno) uses modstrcnnBDCnt when modStaCnx is 1. One year earlier uses strcnnBDCnt1 and two
    ''' years earlier uses strcnnBDCnt2, each only when its availability flag is True. Any other
    ''' year, or an unavailable database, leaves decIvaX at 0. strAnoDoc comes from Leer_Doc, so
    ''' that must run first.
    ''' </summary>
    Private Sub Buscar_Iva()
        'Obtener el saldo del IVA en curso
        Dim dblAnoDoc As Double
        decIvaX = 0
        dblAnoDoc = Val(strAnoDoc)
        If dblAnoDoc = Val(modAno) Then
            If modStaCnx = 1 Then
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                ' Leer_Iva does not open a connection itself. It relies on cnnBDCnt being opened
                ' here and closes only its own reader.
                Call Leer_Iva()
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End If
        ElseIf dblAnoDoc = Val(modAno) - 1 Then
            If bolCnxBDCntAnt1 = True Then
                cnnBDCnt.ConnectionString = strcnnBDCnt1
                cnnBDCnt.Open()
                Call Leer_Iva()
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End If
        ElseIf dblAnoDoc = Val(modAno) - 2 Then
            If bolCnxBDCntAnt2 = True Then
                cnnBDCnt.ConnectionString = strcnnBDCnt2
                cnnBDCnt.Open()
                Call Leer_Iva()
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the first CntCdx line of policy strPolX posted to the IVA account modCtaIvaF and takes
    ''' column 7 as the IVA amount. If there is no such line, decIvaX stays 0.
    ''' </summary>
    Private Sub Leer_Iva()
        decIvaX = 0
        Try
            strPrm = "SELECT * FROM CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPolX) & " AND CntCdx_Cta = " & PreparaStr(modCtaIvaF)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        decIvaX = darCnt.GetDecimal(7)
                    Catch ex As Exception
                        decIvaX = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            darCnt.Close()
        End Try
    End Sub


    ''' <summary>
    ''' For each davCdx row it finds the customer's ledger account by setting strCveCli3 and then
    ''' reading strCtaContab3 and mCliNom after Leer_cli3. It posts a credit for the row's aCdxPag
    ''' when that amount is positive. decTotDlsCli adds up every payment read, including zero ones.
    ''' </summary>
    Private Sub Abono_clientes()
        decTotDlsCli = 0
        For intI = 0 To davCdx.Count - 1
            Try
                strCliX = davCdx.Item(intI).Item("aCli").ToString
            Catch ex As Exception
                strCliX = ""
            End Try
            Try
                strFacx = davCdx.Item(intI).Item("aFac").ToString
            Catch ex As Exception
                strFacx = ""
            End Try
            Try
                decPago = CDec(davCdx.Item(intI).Item("aCdxPag"))
            Catch ex As Exception
                decPago = 0
            End Try
            strCveCli3 = strCliX
            Call Leer_cli3()
            strCta = strCtaContab3
            If strCta = "" Then
                Beep()
                MessageBox.Show("La cuenta del cliente " & strCliX & " no existe", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Leaves only this routine. decTotDlsCli then holds the payments of the rows
                ' processed so far, and Crear_PolizaContab carries on with its next lines.
                Exit Sub
            End If
            strNom = mCliNom
            decDeb = 0
            decHab = decPago
            If decHab > 0 Then
                Registra_EnGrid2()
            End If
            ' Crear_PolizaContab uses this running sum to size the complementary credit.
            decTotDlsCli = decTotDlsCli + decPago
        Next
    End Sub

    ''' <summary>
    ''' Reloads tabCdx2 from vwPolCdx for a fixed aCve and binds its default view to grdCdx2. This
    ''' gives davCdx2 the aCta, aNom, aDes, aDeb, aHab and aRef columns that Registra_EnGrid2
    ''' writes. Clear drops rows from any earlier load first.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        'Carga la configuración del Grid de polizas
        Try
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve='0000000000'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tabCdx2")
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
            grdCdx2.DataSource = davCdx2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads parameter row "0001" of CxcPrm into the CxC vector, the bank key and the abono policy
    ''' type. A column that fails to read falls back to 100 zeros, "01" or "PI". If the row is
    ''' missing, the fields are left untouched and bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_ParametrosCxc()
        Try
            bolExisteRegistro = False
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            strPrm = "SELECT * FROM CxcPrm WHERE CxcPrm_Cve = " & PreparaStr("0001")
            cmdCxc = New SqlClient.SqlCommand(strPrm, cnnBDCxc)
            dapCxc.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCxc)
            darCxc = cmdCxc.ExecuteReader()
            If darCxc.HasRows Then
                If darCxc.Read Then
                    Try
                        modVecCxc = darCxc.GetString(2)
                    Catch ex As Exception
                        modVecCxc = StrDup(100, "0")
                    End Try
                    'Obtenemos el banco
                    Try
                        modBanco = darCxc.GetString(10)
                    Catch ex As Exception
                        modBanco = "01"
                    End Try
                    'Obtenemos la clave de la cuenta póliza por abono de clientes
                    Try
                        modPolAbo = darCxc.GetString(12)
                    Catch ex As Exception
                        modPolAbo = "PI"
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCxc.Dispose()
            dapCxc.Dispose()
            darCxc.Close()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the shared fields strCta, strNom, strCon, decDeb, decHab and strRef to davCdx2. When
    ''' bolNuevoCdx is True it appends a new row; otherwise it overwrites the grid's current row.
    ''' The fields are trimmed, and any failure is shown in a message box instead of being raised.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx = True Then
            'Agrega Nuevo registro
            Try
                ' AddNew followed by EndEdit commits the row to tabCdx2, so Calcula_total2 counts
                ' it.
                Dim myRow As DataRowView = davCdx2.AddNew()
                myRow.BeginEdit()
                myRow("aCta") = strCta.Trim
                myRow("aNom") = strNom.Trim
                myRow("aDes") = strCon.Trim
                myRow("aDeb") = CDec(decDeb)
                myRow("aHab") = CDec(decHab)
                myRow("aRef") = strRef.Trim
                myRow.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCta") = strCta.Trim
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNom") = strNom.Trim
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDes") = strCon.Trim
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDeb") = CDec(decDeb)
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aHab") = CDec(decHab)
                davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aRef") = strRef.Trim
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' Reset after every call, so a caller that wants to overwrite the current row must set
        ' bolNuevoCdx to False again before each call.
        bolNuevoCdx = True
    End Sub

    ''' <summary>
    ''' Reads the vwDoc row for the customer and document typed on the form. It keeps the document's
    ''' policy key (used by Leer_Iva), its amount and its date. The date's year goes into strAnoDoc
    ''' for Buscar_Iva, and an unreadable date falls back to today.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            'Limpia la consulta
            bolExisteDoc = False
            cnnBDCxcDoc.ConnectionString = modstrcnnBDCxc
            cnnBDCxcDoc.Open()
            strDoc = "SELECT * FROM vwDoc WHERE aCli = " & PreparaStr(txtCli.Text.Trim) & " AND aDoc = " & PreparaStr(txtFac.Text.Trim)
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDCxcDoc)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDCxcDoc)
            darDoc = cmdDoc.ExecuteReader()
            If darDoc.HasRows Then
                If darDoc.Read Then
                    'Poliza del documento
                    Try
                        strPolX = darDoc.GetString(14).Trim
                    Catch ex As Exception
                        strPolX = ""
                    End Try
                    'Obtiene el valor del Imp
                    Try
                        decImpX = darDoc.GetDecimal(7)
                    Catch ex As Exception
                        decImpX = 0
                    End Try
                    'Ano del Documento y año de cada posicion
                    Try
                        datAnoDoc = darDoc.GetDateTime(5)
                    Catch ex As Exception
                        datAnoDoc = Today.Date
                    End Try
                    Try
                        strAnoDoc = datAnoDoc.Year.ToString
                    Catch ex As Exception
                        strAnoDoc = Today.Year.ToString
                    End Try
                    bolExisteDoc = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            darDoc.Close()
            cnnBDCxcDoc.Close()
            cnnBDCxcDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds up aDeb and aHab by stepping the grid's CurrentRowIndex through the rows and reading
    ''' davCdx2 at that index. For example, three rows are read at indexes 0, 1 and 2. Both columns
    ''' must hold numbers, because CDec is not guarded here.
    ''' </summary>
    Private Sub Calcula_total2()
        decDebe = 0 : decHaber = 0
        intReg = davCdx2.Count
        grdCdx2.CurrentRowIndex = 0
        For intI = 1 To intReg
            decDebe = decDebe + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDeb"))
            decHaber = decHaber + CDec(davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aHab"))
            grdCdx2.CurrentRowIndex = intI
        Next
        lblReg2.Text = davCdx2.Count.ToString
        ' Shown with thousands separators and two decimals, so 1234.5 displays as 1,234.50.
        lblDebe.Text = Format(decDebe, "#,##0.00").ToString
        lblHaber.Text = Format(decHaber, "#,##0.00").ToString
        ' Leaves the last line selected. A later Registra_EnGrid2 call with bolNuevoCdx False
        ' would overwrite that row.
        grdCdx2.CurrentRowIndex = intReg - 1
    End Sub

End Class
