' Validates a payment-receipt entry on the form and sets up its links to the accounting and
' receivables databases. Validar_Campos2 compares the entered amount with the total applied to
' invoices. It then applies checks chosen by the two-character payment-form code, marks the
' failing control with ErrorProv and returns False at the first failure. Conexion_a_Contabilidad
' and Conexion_a_Cxc call the PruebaConexion functions to test each database, then set a status
' label, a tooltip and the staCnx/staCnxCxc flags ("1" active, "0" inactive); the accounting one
' also calls Leer_ParametrosCnt, which fills modVecAud before its audited-month check.
' Leer_BancoSat and Leer_ParametrosCnt each open a shared connection field, read one row, close it
' and leave the results in form-level variables.
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the entry may be saved. Checks run in a fixed order: parse txtImp, compare
    ''' it with lblTotPag within a tolerance, warn about any nonzero difference, then run the
    ''' per-code checks. Each failing check beeps, sets an ErrorProv message, focuses a control and
    ''' returns False at once, so only the first problem is flagged.
    ''' </summary>
    Private Function Validar_Campos2() As Boolean
        Try
            ' CDec throws on empty or non-numeric text, and the Catch turns that into a validation
            ' failure. Math.Abs makes the tolerance test below use only the magnitude, so the sign
            ' is checked later, by the Val tests of the listed payment codes.
            decImpV = Math.Abs(CDec(txtImp.Text))
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
            txtImp.Focus()
            Return False
        End Try
        ' The label text is converted implicitly to Decimal when it is assigned.
        decPagV = lblTotPag.Text
        decDifV = Math.Abs(decImpV - decPagV)

        ' Tolerance of one unit: an amount of 1000.00 against a total of 999.50 gives 0.50 and
        ' passes; 1002.00 against 1000.00 gives 2.00 and is rejected.
        If decDifV > 1 Then
            Beep()
            ErrorProv.SetError(lblTotPag, "Importes diferentes...")
            txtFac.Focus()
            Return False
        End If

        ' Recomputed as a signed difference from the raw texts. A nonzero value that passed the
        ' tolerance test only shows a warning and validation continues; for example, 1000.00
        ' against 999.50 reports 0.50.
        decDifV = CDec(txtImp.Text) - CDec(lblTotPag.Text)
        If decDifV <> 0 Then
            Beep()
            MessageBox.Show("Existe una diferencia de " + Format(decDifV, "#,##0.00").ToString + " centavos." + Chr(13) + _
                           Format(CDec(txtImp.Text), "#,##0.00").ToString + "   Importe del pago" + Chr(13) + _
                           Format(CDec(lblTotPag.Text), "#,##0.00").ToString + "   Aplicado a facturas" + Chr(13) + Chr(13) + _
                           "Nota: Haga los ajustes necesarios en su contabilidad...", _
                           "Aviso...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' Clears the tolerance marker left by an earlier failed attempt, since reaching this line
        ' means the amounts are within tolerance.
        ErrorProv.SetError(lblTotPag, "")


        Dim strFor As String
        ' The payment form comes from the first two characters of the selected item, so "03 ..."
        ' yields "03". A code that matches no Case skips every check below, and the function
        ' returns True.
        strFor = Strings.Mid(cmbForPag.SelectedItem, 1, 2)
        Select Case strFor
            ' For these codes only the amount is checked, plus txtTca in the second currency;
            ' txtNumOpe only has its marker cleared.
            Case "01", "08", "12", "13", "14", "15", "17", "23", "24", "25", "26", "27", "30"
                ErrorProv.SetError(txtTca, "")
                ' cmbMon index 1 is the only selection that requires txtTca; for any other index
                ' txtTca is not inspected.
                If cmbMon.SelectedIndex = 1 Then
                    Try
                        ' A zero or negative value fails here, and unparsable text fails through
                        ' the Catch.
                        If CDec(txtTca.Text) <= 0 Then
                            Beep()
                            ErrorProv.SetError(txtTca, "Debe indicar un importe mayor de cero...")
                            txtTca.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        Beep()
                        ErrorProv.SetError(txtTca, "Debe indicar un importe mayor de cero...")
                        txtTca.Focus()
                        Return False
                    End Try
                End If

                ErrorProv.SetError(txtImp, "")
                Try
                    ' Val reads the leading numeric part and yields 0 for non-numeric text, so
                    ' "abc" fails as zero while "12abc" passes as 12. A negative amount, which
                    ' passed the Abs-based tolerance test, is rejected here.
                    If Val(txtImp.Text) <= 0 Then
                        Beep()
                        ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                        txtImp.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    Beep()
                    ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                    txtImp.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNumOpe, "")


            ' Same amount and txtTca rules as above. The bank fields only have their markers
            ' cleared, so these codes do not require them.
            Case "02", "04", "28", "29"
                ErrorProv.SetError(txtTca, "")

                If cmbMon.SelectedIndex = 1 Then
                    Try
                        If CDec(txtTca.Text) <= 0 Then
                            Beep()
                            ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                            txtTca.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                        txtTca.Focus()
                        Return False
                    End Try
                End If

                ErrorProv.SetError(txtImp, "")
                Try
                    If Val(txtImp.Text) <= 0 Then
                        Beep()
                        ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                        txtImp.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                    txtImp.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNumOpe, "")

                ErrorProv.SetError(txtRfcBcoEmi, "")
                ErrorProv.SetError(txtNomBcoEmi, "")
                ErrorProv.SetError(txtCtaBcoEmi, "")

                ErrorProv.SetError(txtRfcBcoRec, "")
                ErrorProv.SetError(txtCtaBcoRec, "")

            ' Code "03" also clears the receiving bank name marker. When cmbTipCadPag index 1 is
            ' chosen, it requires the three payment-chain fields.
            Case "03"
                ErrorProv.SetError(txtTca, "")
                If cmbMon.SelectedIndex = 1 Then
                    Try
                        If CDec(txtTca.Text) <= 0 Then
                            Beep()
                            ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                            txtTca.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                        txtTca.Focus()
                        Return False
                    End Try
                End If


                ErrorProv.SetError(txtImp, "")
                Try
                    If Val(txtImp.Text) <= 0 Then
                        Beep()
                        ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                        txtImp.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                    txtImp.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNumOpe, "")

                ErrorProv.SetError(txtRfcBcoEmi, "")
                ErrorProv.SetError(txtNomBcoEmi, "")
                ErrorProv.SetError(txtCtaBcoEmi, "")

                ErrorProv.SetError(txtRfcBcoRec, "")
                ErrorProv.SetError(txtNomBcoRec, "")
                ErrorProv.SetError(txtCtaBcoRec, "")

                ErrorProv.SetError(txtCerPag, "")
                ErrorProv.SetError(txtCadPag, "")
                ErrorProv.SetError(txtSelPag, "")

                ' txtCerPag, txtCadPag and txtSelPag are checked in that order and must be
                ' non-blank after trimming; the first blank one is marked and ends validation.
                If cmbTipCadPag.SelectedIndex = 1 Then
                    Try
                        If Len(txtCerPag.Text.Trim) = 0 Then
                            Beep()
                            ErrorProv.SetError(txtCerPag, "Debe indicar certificado de pago...")
                            txtCerPag.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtCerPag, "Debe indicar certificado de pago...")
                        txtCerPag.Focus()
                        Return False
                    End Try

                    Try
                        If Len(txtCadPag.Text.Trim) = 0 Then
                            Beep()
                            ErrorProv.SetError(txtCadPag, "Debe indicar cadena de pago...")
                            txtCadPag.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtCadPag, "Debe indicar cadena de pago...")
                        txtCadPag.Focus()
                        Return False
                    End Try

                    Try
                        If Len(txtSelPag.Text.Trim) = 0 Then
                            Beep()
                            ErrorProv.SetError(txtSelPag, "Debe indicar sello de pago...")
                            txtSelPag.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtSelPag, "Debe indicar sello de pago...")
                        txtSelPag.Focus()
                        Return False
                    End Try

                End If

            ' Same amount and txtTca rules; only the operation number and the issuing and
            ' receiving RFC and account markers are cleared.
            Case "05"
                ErrorProv.SetError(txtTca, "")
                If cmbMon.SelectedIndex = 1 Then
                    Try
                        If CDec(txtTca.Text) <= 0 Then
                            Beep()
                            ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                            txtTca.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero1...")
                        txtTca.Focus()
                        Return False
                    End Try
                End If

                ErrorProv.SetError(txtImp, "")
                Try
                    If Val(txtImp.Text) <= 0 Then
                        Beep()
                        ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                        txtImp.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                    txtImp.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNumOpe, "")
                ErrorProv.SetError(txtRfcBcoEmi, "")
                ErrorProv.SetError(txtCtaBcoEmi, "")
                ErrorProv.SetError(txtRfcBcoRec, "")
                ErrorProv.SetError(txtCtaBcoRec, "")

            ' Same amount and txtTca rules; only the operation number and issuing-bank markers are
            ' cleared.
            Case "06"


                ErrorProv.SetError(txtTca, "")
                If cmbMon.SelectedIndex = 1 Then
                    Try
                        If CDec(txtTca.Text) <= 0 Then
                            Beep()
                            ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                            txtTca.Focus()
                            Return False
                        End If
                    Catch ex As Exception
                        ErrorProv.SetError(txtTca, "Debe indicar un numero mayor a cero...")
                        txtTca.Focus()
                        Return False
                    End Try
                End If

                ErrorProv.SetError(txtImp, "")
                Try
                    If Val(txtImp.Text) <= 0 Then
                        Beep()
                        ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                        txtImp.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
                    txtImp.Focus()
                    Return False
                End Try
                ErrorProv.SetError(txtNumOpe, "")
                ErrorProv.SetError(txtRfcBcoEmi, "")
                ErrorProv.SetError(txtCtaBcoEmi, "")

        End Select


        ' Reached when every check for the selected code passed, or when the code matched no Case.
        Return True

    End Function


    ''' <summary>
    ''' Looks up the OpeSatBan row whose key equals strNumBcoSat and copies column 1 into strBco and
    ''' column 3 into strRfc. Each value is trimmed, or set to "" when reading that column throws,
    ''' as with a NULL. When no row matches, strBco and strRfc keep the values they held before.
    ''' Errors go to a message box, and the Finally releases the command, adapter, reader and
    ''' connection.
    ''' </summary>
    Private Sub Leer_BancoSat()

        Try

            cnnBDOpeSat.ConnectionString = modstrcnnBDOpe
            cnnBDOpeSat.Open()
            ' Proporciona el nombre y la ubicación de la base de datos Sit

            strBanSat = "SELECT * FROM OpeSatBan WHERE OpeSatBan_Cve = " + PreparaStr(strNumBcoSat)
            cmdBanSat = New SqlCommand(strBanSat, cnnBDOpeSat)
            dapBanSat.SelectCommand = New SqlCommand(strBanSat, cnnBDOpeSat)
            darBanSat = cmdBanSat.ExecuteReader

            If darBanSat.HasRows Then
                ' Only the first matching row is read.
                If darBanSat.Read() Then
                    Try
                        strBco = darBanSat.GetString(1).Trim
                    Catch ex As Exception
                        strBco = ""
                    End Try

                    Try
                        strRfc = darBanSat.GetString(3).Trim
                    Catch ex As Exception
                        strRfc = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Try
        Finally
            cmdBanSat.Dispose()
            dapBanSat.Dispose()
            If darBanSat IsNot Nothing Then darBanSat.Close()
            cnnBDOpeSat.Close()
            cnnBDOpeSat.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Opens one of two query dialogs modally according to cmbTip: index 0 shows
    ''' frmFac_ConsultarRecPag and index 1 shows frmFac_ConsultarSaldo; any other index does
    ''' nothing. The wait cursor is set before the dialog is created and restored after ShowDialog
    ''' returns.
    ''' </summary>
    Private Sub btnImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnImp.Click

        Select Case cmbTip.SelectedIndex
            Case 0
                Cursor.Current = Cursors.WaitCursor
                Dim X As New frmFac_ConsultarRecPag
                X.ShowDialog()
                Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 1
                Cursor.Current = Cursors.WaitCursor
                Dim Y As New frmFac_ConsultarSaldo
                Y.ShowDialog()
                Cursor.Current = System.Windows.Forms.Cursors.Default
        End Select
    End Sub

    ''' <summary>
    ''' Sets the accounting interface status. A failed connection test marks it inactive. Otherwise
    ''' it starts active, and two later checks can set it back to inactive; the last matching check
    ''' decides the label text and staCnx. The letters "a" and "m" in the inactive texts tell the
    ''' audited-month case from the manual case.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        Dim strCnx As String

        ' An empty string means success; any other value is the exception message from the
        ' connection attempt.
        strCnx = PruebaConexion_BDCnt()
        If strCnx <> "" Then
            lblMsgBD.ForeColor = Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                          "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." + Chr(13) + _
                                          "Con conexión a la Base de Datos.")
            staCnx = "1"

            'Para verificar si ya esta cerrado el mes de CntPrm
            Leer_ParametrosCnt()
            ' modVecAud comes from Leer_ParametrosCnt just above, and it keeps its previous value
            ' if that read fails. The character at position modMesOpe is the flag for that month,
            ' and "1" blocks the interface. If the string is shorter than modMesOpe, Mid returns
            ' "" and the month is not treated as audited.
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "Si hay conexión a la Base de Datos, " + Chr(13) + _
                                "pero no se permiten movimientos porque" + Chr(13) + _
                                "el mes contable está auditado.")
                staCnx = "0"
            End If

            'Conexión manual
            If Mid(modVecFac, 10, 1) = "0" Then
                ' A "0" at position 10 of modVecFac turns the interface off by hand. This check
                ' runs after the audited-month check, so when both apply staCnx stays "0" and this
                ' message is the one shown.
                lblMsgBD.ForeColor = Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." + Chr(13) + _
                                "La conexión a la Base de Datos está " + Chr(13) + _
                                "inactivada en forma manual." + Chr(13) + _
                                "Opción en parámetros.")
                staCnx = "0"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the accounting connection is already open or opens successfully, and the
    ''' exception message otherwise. The open is only a test: on every path through the Try, success
    ''' included, the Finally closes and disposes cnnBDCnt. The early return for an already-open
    ''' connection happens before the Try, so that connection is left as it is.
    ''' </summary>
    Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
            Optional ByVal Password As String = "", _
            Optional ByVal DataSource As String = "") As String

        If cnnBDCnt.State = ConnectionState.Open Then
            Return ""
        End If

        Try
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as the accounting status, but for receivables. A failed test sets staCnxCxc to
    ''' "0"; otherwise it is "1", unless position 32 of modVecFac holds "0", which is the manual
    ''' switch. No audited-month check is made here.
    ''' </summary>
    Private Sub Conexion_a_Cxc()
        Dim strCnxCxc As String

        strCnxCxc = PruebaConexion_BDCxc()
        If strCnxCxc <> "" Then
            lblMsgBDCxc.ForeColor = Drawing.Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " + modstrBDCxc + " sin conexión."
            ToolTip1.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Ccobrar Inactivada." + Chr(13) + _
                                          "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = Drawing.Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " + modstrBDCxc + " con conexión."
            ToolTip1.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." + Chr(13) + _
                                          "Con conexión a la Base de Datos.")
            staCnxCxc = "1"

            'Conexión manual
            If Mid(modVecFac, 32, 1) = "0" Then
                lblMsgBDCxc.ForeColor = Drawing.Color.Red
                lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " + modstrBDCxc + " sin conexión."
                ToolTip1.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." + Chr(13) + _
                                "La conexión a la Base de Datos está " + Chr(13) + _
                                "inactivada en forma manual." + Chr(13) + _
                                "Opción en parámetros.")
                staCnxCxc = "0"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Mirrors PruebaConexion_BDCnt for cnnBDCxc and modstrcnnBDCxc. It returns "" on success or
    ''' for an already-open connection, and the exception message otherwise. The connection is
    ''' closed and disposed after the attempt.
    ''' </summary>
    Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", _
        Optional ByVal Password As String = "", _
        Optional ByVal DataSource As String = "") As String

        If cnnBDCxc.State = ConnectionState.Open Then
            Return ""
        End If

        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads the CntPrm row with key "0001". Columns 6, 7 and 8 fill modDom, modCol and modCiu,
    ''' trimmed, or "" when a read throws, and column 2 fills modVecAud. bolExisteRegistro is reset
    ''' to False first and becomes True only when column 2 was read, so it stays False when no row
    ''' exists or the connection fails.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            ' Proporciona el nombre y la ubicación de la base de datos Sql.

            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " + PreparaStr("0001")
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader

            If darCnt.HasRows Then
                If darCnt.Read() Then

                    Try
                        modDom = darCnt.GetString(6).Trim
                    Catch ex As Exception
                        modDom = ""
                    End Try

                    Try
                        modCol = darCnt.GetString(7).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try

                    Try
                        modCiu = darCnt.GetString(8).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try

                    Try
                        ' Kept untrimmed, because Conexion_a_Contabilidad reads single characters
                        ' from it by position. A failure here is reported in a message box and
                        ' leaves modVecAud unchanged.
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        Finally
            ' Cleanup runs whether or not the read succeeded, and the reader is closed before its
            ' connection.
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Requires both strCtaContab (the client's account) and mCntBan (the company bank's account)
    ''' to be non-empty, and checks the client first. Both failures are reported on txtCli; the
    ''' first case disables txtCli, while the second enables it.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean

        If strCtaContab = "" Then
            Beep()
            ErrorProv.SetError(txtCli, "El cliente no tiene asignada cuenta contable")
            txtCli.Enabled = False
            txtCli.Focus()
            Return False
        End If

        If mCntBan = "" Then
            Beep()
            ErrorProv.SetError(txtCli, "El banco de la empresa no tiene asignada cuenta contable")
            txtCli.Enabled = True
            txtCli.Focus()
            Return False
        End If

        Return True
    End Function

End Class
