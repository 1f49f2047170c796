' Part of a payment-receipt form, this code checks the transfer fields, looks up bank and zone
' data, totals an invoice's charges and credits, converts amounts with an exchange rate, and picks
' year-specific database connections. Validar_CamposTrf reads the payment-form code from the first
' two characters of cmbForPag. It checks each RFC and account box against the lengths allowed for
' that code, and it stops at the first box that fails. Modal dialogs pass their results back
' through shared fields (mCveBan, mTcaCal), which are read only after ShowDialog returns.
' dtpFecPag_ValueChanged rebuilds the connection strings that Calcular_SaldoCxc and the
' PruebaConexion_*T checks later open, so the payment date must be set before either runs.
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

#Region "Bancos"
    Private Sub mnuConBancos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConBancos.Click
        ' The bank lookup dialog reports its choice through the shared mCveBan field, not a return
        ' value. It is read after the dialog closes and is disposed.
        Dim frmCon As New frmFac_ConsultarBancos
        frmCon.ShowDialog()
        frmCon.Dispose()
        ' An empty key means no bank was picked, so txtBan keeps its current text and only gets
        ' focus back.
        If mCveBan = "" Then
            Me.txtBan.Focus()
        Else
            Me.txtBan.Text = mCveBan
            Me.txtBan.Focus()
        End If
    End Sub

    Private Sub Leer_BcoCnt()
        ' Leer_Banco runs first because mCveBcoSat, which seeds strNumBcoSat, is read right after
        ' it. Leer_BancoSat then works from strNumBcoSat.
        Leer_Banco()
        strNumBcoSat = mCveBcoSat
        ' The receiving bank's name and RFC are cleared before the lookup and then copied from
        ' strBco and strRfc. Reordering these steps would mix in values from an earlier bank.
        mNomBcoRec = "" : mRfcBcoRec = ""
        Leer_BancoSat()
        mNumBcoRec = strNumBcoSat : mNomBcoRec = strBco : mRfcBcoRec = strRfc
    End Sub

    ''' <summary>
    ''' Returns True only when every checked box passes. On the first failure it beeps, sets an
    ''' ErrorProvider message on that box, focuses it and returns False, so only one error shows at
    ''' a time.
    ''' </summary>
    Private Function Validar_CamposTrf() As Boolean
        'Transferencia
        Dim intLong As Integer
        Try
            intLong = Len(txtRfcBcoEmi.Text.Trim)
            ' An RFC is accepted when empty or exactly 12 characters after trimming. For example,
            ' "ABC123456XY9" passes, while an 11-character value fails and blocks the rest of the
            ' validation.
            If intLong <> 12 And intLong <> 0 Then
                Beep()

                ErrorProv.SetError(txtRfcBcoEmi, "El Rfc del banco emisor debe ser persona moral 12 caracteres.")
                txtRfcBcoEmi.Focus()
                Return False
            Else
                ErrorProv.SetError(txtRfcBcoEmi, "")
            End If
        Catch ex As Exception
            txtRfcBcoEmi.Text = ""
            ErrorProv.SetError(Me.txtRfcBcoEmi, "")
        End Try

        Try
            intLong = Len(txtRfcBcoRec.Text.Trim)
            If intLong <> 12 And intLong <> 0 Then
                Beep()

                ErrorProv.SetError(txtRfcBcoRec, "El Rfc del banco receptor debe ser persona moral 12 caracteres.")
                txtRfcBcoRec.Focus()
                Return False
            Else
                ErrorProv.SetError(txtRfcBcoRec, "")
            End If
        Catch ex As Exception
            txtRfcBcoRec.Text = ""
            ErrorProv.SetError(Me.txtRfcBcoRec, "")
        End Try

        ' The selected item's first two characters are the payment-form code. "01" clears all
        ' emitter and receiver bank data, and codes with no Case are not checked at all.
        Select Case Mid$(cmbForPag.SelectedItem, 1, 2)
            Case "01"
                mNomBcoEmi = "" : mNomBcoRec = "" : strRfcEmi = "" : strBcoEmi = "" : strCtaEmi = "" : strRfcRec = "" : strBcoRec = "" : strCtaRec = ""
            Case "02" 'Banco
                Try
                    ' Code "02" accepts an account of 0, 10, 11 or 18 characters after trimming.
                    ' For example, "0123456789" (10) passes, but a 12-character value fails.
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 0, 10, 11, 18
                            ErrorProv.SetError(txtCtaBcoEmi, "")
                        Case Else

                            Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 11 o 18 dígitos...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtRfcBcoEmi.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoEmi, "")
                End Try
            Case "03"   'Cheques
                Try
                    ' Code "03" accepts 0, 10, 16 or 18 characters. Unlike "02", 11 is rejected
                    ' and 16 is allowed.
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 0, 10, 16, 18
                            ErrorProv.SetError(txtCtaBcoEmi, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 16 o 18 dígitos...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoEmi.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoEmi, "")
                End Try
            ' Codes "04", "28" and "29" share one rule of 0, 15 or 16 characters, so a 15-digit
            ' and a 16-digit card number both pass.
            Case "04", "28", "29"   'Tarjeta
                Try
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 0, 15, 16
                            ErrorProv.SetError(txtCtaBcoEmi, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 15 o 16 dígitos...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoEmi.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoEmi, "")
                End Try
            ' Code "05" accepts the union of the lengths above: 0, 10, 11, 15, 16 or 18.
            Case "05"   'Monedero electronico
                Try
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 0, 10, 11, 15, 16, 18
                            ErrorProv.SetError(txtCtaBcoEmi, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10,11,15,16 o 18 dígitos...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoEmi.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoEmi, "")
                End Try
        End Select

        'Datos del receptor de la transferencia
        Select Case Mid$(cmbForPag.SelectedItem, 1, 2)
            Case "01"
                mNomBcoEmi = "" : mNomBcoRec = "" : strRfcEmi = "" : strBcoEmi = "" : strCtaEmi = "" : strRfcRec = "" : strBcoRec = "" : strCtaRec = ""
            Case "02" 'Banco
                Try
                    Select Case Len(txtCtaBcoRec.Text.Trim)
                        Case 0, 10, 11, 18
                            ErrorProv.SetError(txtCtaBcoRec, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoRec, "Debe ser de 10, 11 o 18 dígitos...")
                            txtCtaBcoRec.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoRec.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoRec, "")
                End Try
            Case "03"   'Cheques
                Try
                    Select Case Len(txtCtaBcoRec.Text.Trim)
                        Case 0, 10, 16, 18
                            ErrorProv.SetError(txtCtaBcoRec, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoRec, "Debe ser de 10, 16 o 18 dígitos...")
                            txtCtaBcoRec.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoRec.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoRec, "")
                End Try
            Case "04", "28", "29"   'Tarjeta
                Try
                    Select Case Len(txtCtaBcoRec.Text.Trim)
                        Case 0, 15, 16
                            ErrorProv.SetError(txtCtaBcoRec, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoRec, "Debe ser de 15 o 16 dígitos...")
                            txtCtaBcoRec.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoRec.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoRec, "")
                End Try
            Case "05"   'Monedero electronico
                Try
                    Select Case Len(txtCtaBcoRec.Text.Trim)
                        Case 0, 10, 11, 15, 16, 18
                            ErrorProv.SetError(txtCtaBcoRec, "")
                        Case Else
                            Beep()
                            ErrorProv.SetError(txtCtaBcoRec, "Debe ser de 10,11,15,16 o 18 dígitos...")
                            txtCtaBcoRec.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    txtCtaBcoRec.Text = ""
                    ErrorProv.SetError(Me.txtCtaBcoRec, "")
                End Try
        End Select

        ' Reached only when no earlier branch returned False. Empty fields pass everywhere,
        ' because length 0 is in every accepted list.
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Puts the invoice's total charges (aDeb) in decCar and total credits (aHab) in decAbo, both
    ''' summed over the vwCdx rows whose aDoc equals txtFac. It opens a connection built from
    ''' modstrcnnBDCxc, so it reads the receivables database for the payment date's year.
    ''' </summary>
    Private Sub Calcular_SaldoCxc()
        'Revisar si la factura ya esta saldada
        cnnBDCxc.ConnectionString = modstrcnnBDCxc : cnnBDCxc.Open()
        strSum = "SELECT SUM(aDeb) FROM vwCdx WHERE aDoc = @aDoc"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        cmdSum.Parameters.AddWithValue("@aDoc", Me.txtFac.Text)
        Try
            ' SUM returns NULL when no row matches. If that value cannot be assigned to decCar,
            ' the catch stores 0, so an invoice with no movements counts as zero.
            decCar = cmdSum.ExecuteScalar
        Catch ex As Exception
            decCar = 0
        End Try
        strSum = "SELECT SUM(aHab) FROM vwCdx WHERE aDoc = @aDoc"
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCxc)
        cmdSum.Parameters.AddWithValue("@aDoc", Me.txtFac.Text)
        Try
            decAbo = cmdSum.ExecuteScalar
        Catch ex As Exception
            decAbo = 0
        End Try
        cnnBDCxc.Close() : cnnBDCxc.Dispose()
    End Sub

    Private Sub Leer_Zona()
        ' The defaults are set before the query, so on a missing zone or a failure the fields hold
        ' empty text and an IVA of "0".
        strCta2 = "" : strDesCta2 = "" : strIvaZon = "0" : strEmaZon = ""
        Try
            bolExisteZon = False
            cnnBDOpeZon.ConnectionString = modstrcnnBDOpe : cnnBDOpeZon.Open()
            strZon = "SELECT * " & _
                     "FROM OpeZon " & _
                     "WHERE OpeZon_Cve = @OpeZon_Cve"


            cmdZon = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
            cmdZon.Parameters.AddWithValue("@OpeZon_Cve", strZona)
            dapZon.SelectCommand = New SqlClient.SqlCommand(strZon, cnnBDOpeZon)
            dapZon.SelectCommand.Parameters.AddWithValue("@OpeZon_Cve", strZona)
            ' Only the first matching row is read. Columns are taken by position (2 to 5), so the
            ' OpeZon column order must stay fixed.
            darZon = cmdZon.ExecuteReader
            If darZon.HasRows Then
                If darZon.Read Then
                    ' Each column has its own Try, so a NULL or non-string value falls back to its
                    ' default alone without discarding the other columns.
                    Try
                        strCta2 = darZon.GetString(2).Trim
                    Catch ex As Exception
                        strCta2 = ""
                    End Try
                    Try
                        strDesCta2 = darZon.GetString(3).Trim
                    Catch ex As Exception
                        strDesCta2 = ""
                    End Try
                    Try
                        strIvaZon = darZon.GetString(4).Trim
                    Catch ex As Exception
                        strIvaZon = "0"
                    End Try
                    Try
                        strEmaZon = darZon.GetString(5).Trim
                    Catch ex As Exception
                        strEmaZon = ""
                    End Try
                    ' bolExisteZon becomes True only when a row was actually read, and callers can
                    ' use it to tell a found zone from the defaults.
                    bolExisteZon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            Me.cmdZon.Dispose()
            Me.dapZon.Dispose()
            ' The reader may be Nothing if the query failed before ExecuteReader returned, so it
            ' is closed only when set.
            If Me.darZon IsNot Nothing Then Me.darZon.Close()
            Me.cnnBDOpeZon.Close() : Me.cnnBDOpeZon.Dispose()
        End Try
    End Sub

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        ' Down arrow or Enter moves from the exchange rate to the operation number, giving
        ' keyboard-only navigation.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Me.txtNumOpe.Focus()
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        ' Enter, Tab and Escape are swallowed here so they produce no character in the box, and
        ' KeyDown handles the move. After that, digits, control keys, '.' and '-' pass through,
        ' and every other key is discarded.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub CalcularTipoDeCambioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularTipoDeCambioToolStripMenuItem.Click
        ' The wait cursor is shown only around the modal calculator. Its result comes back through
        ' mTcaCal and overwrites txtTca.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frmCal As New frmFac_CalcularTca
        frmCal.ShowDialog()
        frmCal.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Me.txtTca.Text = mTcaCal
        Me.txtNumOpe.Focus()
    End Sub

    Private Sub CalcularSaldoEnDólaresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularSaldoEnDólaresToolStripMenuItem.Click
        ' Revisar_Tca runs first so txtTca holds a non-zero number, which keeps the division in
        ' case 1 from dividing by zero.
        Revisar_Tca()
        ' Index 0 multiplies and index 1 divides. With decSalAnt = 100 and a rate of 20, index 0
        ' gives 2000 and index 1 gives 5. Any other index leaves decPagoEnDls at its previous
        ' value.
        Select Case Me.cmbMon.SelectedIndex
            Case 0
                Try
                    decPagoEnDls = decSalAnt * CDec(Me.txtTca.Text)
                Catch ex As Exception
                    decPagoEnDls = 0
                End Try
            Case 1
                Try
                    decPagoEnDls = decSalAnt / CDec(Me.txtTca.Text)
                Catch ex As Exception
                    decPagoEnDls = 0
                End Try
        End Select
        Me.txtPago.Text = decPagoEnDls
    End Sub

    Private Sub Revisar_Tca()
        Try
            ' A zero or non-numeric rate is replaced with "1". For example, "abc" or "0" becomes
            ' "1", so later conversions leave amounts unchanged.
            If CDec(Me.txtTca.Text) = 0 Then Me.txtTca.Text = "1"
        Catch ex As Exception
            Me.txtTca.Text = "1"
        End Try
    End Sub

    ''' <summary>
    ''' Tests a connection to the database named by strcnnBDCnt1. It returns an empty string on
    ''' success or the exception message on failure, and the optional parameters are not used.
    ''' Finally runs even after the Return, so the connection ends closed and disposed. A connection
    ''' that is already open is left untouched, and the function returns "".
    ''' </summary>
    Public Function PruebaConexion_BDCntAnt1(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = strcnnBDCnt1 : cnnBDCnt.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDCnt.Close() : Me.cnnBDCnt.Dispose()
            End Try
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Same connection test pattern as above, on cnnBDOpe with strcnnBDOpeAnt.
    ''' </summary>
    Public Function PruebaConexion_BDOpeAnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDOpe.State <> ConnectionState.Open Then
            Try
                Me.cnnBDOpe.ConnectionString = strcnnBDOpeAnt : cnnBDOpe.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDOpe.Close() : Me.cnnBDOpe.Dispose()
            End Try
        Else : Return ""
        End If
    End Function
    ''' <summary>
    ''' Same connection test on cnnBDOpe, this time with strcnnBDOpeAnt2.
    ''' </summary>
    Public Function PruebaConexion_BDOpeAnt2(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDOpe.State <> ConnectionState.Open Then
            Try
                Me.cnnBDOpe.ConnectionString = strcnnBDOpeAnt2 : cnnBDOpe.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDOpe.Close() : Me.cnnBDOpe.Dispose()
            End Try
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Same connection test on cnnBDCnt with strcnnBDCnt2.
    ''' </summary>
    Public Function PruebaConexion_BDCntAnt2(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = strcnnBDCnt2 : cnnBDCnt.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDCnt.Close() : Me.cnnBDCnt.Dispose()
            End Try
        Else : Return ""
        End If
    End Function

    Private Sub dtpFecPag_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecPag.ValueChanged
        ' Catalog names combine a prefix, the license key and the payment date's year. For
        ' example, a payment in year Y targets BDCnt_<licencia>_Y and BDCxc_<licencia>_Y.
        strBDCnt = "BDCnt_" & modClaveLicencia & "_" & dtpFecPag.Value.Year.ToString
        ' POOLING=FALSE turns off ADO.NET connection pooling, so each Open makes a new physical
        ' connection to the server.
        strcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDCnt & ";POOLING=FALSE"

        strBDCxc = "BDCxc_" & modClaveLicencia & "_" & dtpFecPag.Value.Year.ToString
        strcnnBDCxc = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDCxc & ";POOLING=FALSE"

        ' These values are copied to the module-level strings so that Calcular_SaldoCxc, which
        ' opens modstrcnnBDCxc, follows the selected payment year.
        modstrcnnBDCnt = strcnnBDCnt
        modstrcnnBDCxc = strcnnBDCxc
    End Sub

    ''' <summary>
    ''' Tests the accounting database for the year chosen in dtpFecPag. It returns "" on success or
    ''' the error text, and the connection is always closed by Finally.
    ''' </summary>
    Public Function PruebaConexion_BDCntT(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDCnt.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCnt.ConnectionString = strcnnBDCnt : cnnBDCnt.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDCnt.Close() : Me.cnnBDCnt.Dispose()
            End Try
        Else : Return ""
        End If
    End Function

    ''' <summary>
    ''' Tests the receivables database for the chosen year in the same way, which tells the caller
    ''' whether Calcular_SaldoCxc can reach it.
    ''' </summary>
    Public Function PruebaConexion_BDCxcT(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If Me.cnnBDCxc.State <> ConnectionState.Open Then
            Try
                Me.cnnBDCxc.ConnectionString = strcnnBDCxc : cnnBDCxc.Open() : Return ""
            Catch ex As Exception : Return ex.Message
            Finally : Me.cnnBDCxc.Close() : Me.cnnBDCxc.Dispose()
            End Try
        Else : Return ""
        End If
    End Function

    Private Sub Rango_Fecha()
        Try
            ' dtpFec may range from January 1 of modAno through today.
            dtpFec.MinDate = New Date(CInt(modAno), 1, 1)
            dtpFec.MaxDate = Today.Date
        Catch ex As Exception

        End Try
        Try
            ' dtpFecPag starts one year earlier than dtpFec, so a payment can be dated in the
            ' previous year. The empty catches ignore any failure, such as a non-numeric modAno,
            ' and skip the remaining bound for that picker without notice.
            dtpFecPag.MinDate = New Date(CInt(modAno - 1), 1, 1)
            dtpFecPag.MaxDate = Today.Date
        Catch ex As Exception

        End Try
    End Sub
End Class
