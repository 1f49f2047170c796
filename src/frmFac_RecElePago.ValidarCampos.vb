' Checks the payment-receipt form before the payment is accepted. It first compares the entered
' payment amount with the total applied to invoices. It then runs required-field and length checks
' chosen by the first two characters of the selected payment method. A failed check marks a
' control through ErrorProv, moves focus and returns False at once, so each call reports only the
' first problem found. A difference of up to 1 between the two amounts is allowed but shown in a
' warning box that does not stop the checks.
Imports ObjSATCFDI
Imports ObjSATCFDI.FACTURADecl

Imports LorvaTo.FuncionesGlobales
Imports LorvaTo.FuncionesGlobales.Public_Module

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports iTextSharp.text.pdf
Imports iTextSharp.text

Imports System.Data.SqlClient

Imports System.Xml.Serialization

Partial Public Class frmFac_RecElePago

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when every check reached for the selected payment method passes. False
    ''' comes from the first failing check, with its control marked in ErrorProv. No message text is
    ''' returned, so the on-screen mark is the only record of which field failed.
    ''' </summary>
    Private Function Validar_Campos() As Boolean
        ' Holds the two-character payment method code that picks the group of checks below.
        Dim Opcion As String

        ' An empty or non-numeric payment amount marks txtImp and returns False. The sign of the
        ' payment is dropped here, so "-1000" is compared as 1000.
        Try
            ' decImpV, decPagV and decDifV are not declared in this method, so the values written
            ' to them here remain in the form's state after it returns.
            decImpV = Math.Abs(CDec(txtImp.Text))
        Catch ex As Exception
            Beep()
            ErrorProv.SetError(txtImp, "Debe indicar un importe mayor de cero...")
            txtImp.Focus()
            Return False
        End Try


        ' This conversion is not inside a Try. If lblTotPag holds text that CDec cannot read, the
        ' exception leaves this method instead of marking a control.
        decPagV = CDec(lblTotPag.Text)
        decDifV = Math.Abs(decImpV - decPagV)

        ' The tolerance is an absolute difference of 1. A payment of 1,000.50 against 1,000.00
        ' applied gives 0.50 and continues. A payment of 1,002.00 against 1,000.00 gives 2 and
        ' fails, with the mark on lblTotPag and focus on txtFac.
        If decDifV > 1 Then
            Beep()
            ErrorProv.SetError(lblTotPag, "Importes diferentes...")
            txtFac.Focus()
            Return False
        End If

        ' Recomputed with signs: positive when the entered payment is larger than the applied
        ' total, negative when it is smaller. CDec(txtImp.Text) cannot throw here, because the
        ' same text was already converted successfully at the top.
        decDifV = CDec(txtImp.Text) - CDec(lblTotPag.Text)

        ' A nonzero difference within the tolerance only warns, and execution continues to the
        ' field checks. With 1,000.50 paid and 1,000.00 applied, the box reports 0.50 and shows
        ' both totals formatted as #,##0.00.
        If decDifV <> 0 Then
            Beep()
            MessageBox.Show("Existe una diferencia de " & _
        Format(decDifV, "#,##0.00").ToString & _
        " centavos." & Chr(13) & _
        Format(CDec(txtImp.Text), "#,##0.00").ToString & _
        "   Importe del pago" & Chr(13) & _
        Format(CDec(lblTotPag.Text), "#,##0.00").ToString & _
        "   Aplicado a facturas" & Chr(13) & Chr(13) & _
        "Nota: Haga los ajustes necesarios en su contabilidad...", _
        "Aviso...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        ' The total's mark is cleared only after both amount checks have passed, so a failure
        ' above leaves it showing.
        ErrorProv.SetError(lblTotPag, "")
        ' The first two characters of the selected item's text are the code. A code that matches
        ' no Case below skips every field check, and the method returns True.
        Opcion = Mid(cmbForPag.SelectedItem, 1, 2)

        ' Each Case clears a control's mark before testing it, so a field corrected since the last
        ' call loses its old error. Controls after the first failure are never reached and keep
        ' whatever mark they had.
        Select Case Opcion

            ' For these codes the checks are the exchange rate (when required), a positive amount
            ' and a non-blank operation number. No bank data is checked.
            Case "01", "08", "12", "13", "14", "15", "17", "23", "24", "25", "26", "27", "30"

                ErrorProv.SetError(txtTca, "")
                ' The exchange rate is checked only when the second currency entry (index 1) is
                ' selected. CDec throws on empty or non-numeric text, and the Catch turns that
                ' into the same error as a rate of zero or less.
                If cmbMon.SelectedIndex = 1 Then
                    Try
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
                    ' Val reads the raw text with its sign and stops at the first character that
                    ' cannot be part of a number. So "-1000", which passed the absolute-value
                    ' checks above, is rejected here, and "abc" gives 0 and is rejected too.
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
                Try
                    ' The length is taken after Trim, as in the other groups, so text made only of
                    ' spaces does not count as an operation number.
                    If Len(txtNumOpe.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                        txtNumOpe.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    Beep()
                    ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                    txtNumOpe.Focus()
                    Return False
                End Try


            ' Besides rate, amount and operation number, these codes require the origin account's
            ' RFC, bank name and account number. They also require the beneficiary's RFC, bank
            ' name and account number.
            Case "02", "04", "28", "29"

                ' Same rate rule as the first group: the rate is tested only when cmbMon is at
                ' index 1.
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
                Try
                    If Len(txtNumOpe.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                        txtNumOpe.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                    txtNumOpe.Focus()
                    Return False
                End Try

                ' Blank is tested first and length second, inside the same Try. A blank RFC gets
                ' the "must indicate" message, and a wrong length gets the length message.
                ErrorProv.SetError(txtRfcBcoEmi, "")
                Try
                    If Len(txtRfcBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                        txtRfcBcoEmi.Focus()
                        Return False
                    End If

                    ' Only a trimmed length of 12 matches the empty Case, which accepts it. Any
                    ' other length falls to Case Else and fails.
                    Select Case Len(txtRfcBcoEmi.Text.Trim)
                        Case 12
                        Case Else : Beep()
                            ErrorProv.SetError(txtRfcBcoEmi, "Debe ser de 12 o 13 caracteres...")
                            txtRfcBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                    txtRfcBcoEmi.Focus()
                    Return False
                End Try


                ErrorProv.SetError(txtNomBcoEmi, "")
                Try
                    If Len(txtNomBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNomBcoEmi, "Debe indicar nombre de banco origen...")
                        txtNomBcoEmi.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNomBcoEmi, "Debe indicar nombre de banco origen...")
                    txtNomBcoEmi.Focus()
                    Return False
                End Try

                ' Blank is rejected before the code-specific length rule is applied.
                ErrorProv.SetError(txtCtaBcoEmi, "")
                Try
                    If Len(txtCtaBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                        txtCtaBcoEmi.Focus()
                        Return False
                    End If

                    ' The allowed account length depends on the code, read again from cmbForPag.
                    ' Code "02" accepts 10, 11 or 18 characters, while "04", "28" and "29" accept
                    ' 15 or 16. An empty Case body means the length is accepted.
                    Select Case Mid(cmbForPag.SelectedItem, 1, 2)

                        Case "02"

                            ' For example, an 18-character account passes, while a 12-character
                            ' one reaches Case Else and fails.
                            Select Case Len(txtCtaBcoEmi.Text.Trim)
                                Case 18
                                Case 10, 11
                            Case Else : Beep()
                                    ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 11 o 18 números...")
                                    txtCtaBcoEmi.Focus()
                                    Return False

                            End Select

                        ' A 16-character card-length value passes here, but an 18-character one
                        ' fails, unlike with code "02".
                        Case "04", "28"

                            Select Case Len(txtCtaBcoEmi.Text.Trim)
                                Case 15, 16
                                Case Else : Beep()
                                    ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 15 o 16 números...")
                                    txtCtaBcoEmi.Focus()
                                    Return False
                            End Select

                        Case "05"

                            Select Case Len(txtCtaBcoEmi.Text.Trim)
                                Case 18
                                Case 15, 16
                                Case 10, 11
                                Case Else : Beep()
                                    ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10,11,15,16 o 18 números...")
                                    txtCtaBcoEmi.Focus()
                                    Return False
                            End Select

                        Case "29"

                            Select Case Len(txtCtaBcoEmi.Text.Trim)
                                Case 15, 16
                                Case Else : Beep()
                                    ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 15 o 16 números...")
                                    txtCtaBcoEmi.Focus()
                                    Return False
                            End Select

                    End Select
                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                    txtCtaBcoEmi.Focus()
                    Return False
                End Try

                ' Beneficiary fields only have to be non-blank after Trim. Their length is not
                ' checked.
                ErrorProv.SetError(txtRfcBcoRec, "")
                Try
                    If Len(txtRfcBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                        txtRfcBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                    txtRfcBcoRec.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNomBcoRec, "")
                Try
                    If Len(txtNomBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNomBcoRec, "Debe indicar nombre de banco del beneficiario...")
                        txtNomBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNomBcoRec, "Debe indicar nombre de banco del beneficiario...")
                    txtNomBcoRec.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtCtaBcoRec, "")
                Try
                    If Len(txtCtaBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta beneficiario...")
                        txtCtaBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta beneficiario...")
                    txtCtaBcoRec.Focus()
                    Return False
                End Try

            ' Same bank fields as the previous group, with one fixed set of account lengths. Three
            ' extra fields are required when cmbTipCadPag is at its second entry.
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
                Try
                    If Len(txtNumOpe.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                        txtNumOpe.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                    txtNumOpe.Focus()
                    Return False
                End Try


                ' The origin RFC must be non-blank and exactly 12 characters after Trim, the same
                ' rule as in the "02" group.
                ErrorProv.SetError(txtRfcBcoEmi, "")
                Try
                    If Len(txtRfcBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                        txtRfcBcoEmi.Focus()
                        Return False
                    End If

                    Select Case Len(txtRfcBcoEmi.Text.Trim)
                        Case 12
                        Case Else : Beep()
                            ErrorProv.SetError(txtRfcBcoEmi, "Debe ser de 12 o 13 caracteres...")
                            txtRfcBcoEmi.Focus()
                            Return False
                    End Select
                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                    txtRfcBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNomBcoEmi, "")
                Try
                    If Len(txtNomBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNomBcoEmi, "Debe indicar nombre de banco origen...")
                        txtNomBcoEmi.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNomBcoEmi, "Debe indicar nombre de banco origen...")
                    txtNomBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtCtaBcoEmi, "")
                Try
                    If Len(txtCtaBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                        txtCtaBcoEmi.Focus()
                        Return False
                    End If

                    ' 10, 16 or 18 characters pass. For example, 11 fails here even though it
                    ' passes for code "02".
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 10, 16, 18
                        Case Else : Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 16 o 18 números...")
                            txtCtaBcoEmi.Focus()
                            Return False

                    End Select
                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                    txtCtaBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtRfcBcoRec, "")
                Try
                    If Len(txtRfcBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                        txtRfcBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                    txtRfcBcoRec.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtNomBcoRec, "")
                Try
                    If Len(txtNomBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNomBcoRec, "Debe indicar nombre de banco del beneficiario...")
                        txtNomBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNomBcoRec, "Debe indicar nombre de banco del beneficiario...")
                    txtNomBcoRec.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtCtaBcoRec, "")
                Try
                    If Len(txtCtaBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta del beneficiario...")
                        txtCtaBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta del beneficiario...")
                    txtCtaBcoRec.Focus()
                    Return False
                End Try

                ' All three marks are cleared before the option test, so moving cmbTipCadPag away
                ' from index 1 removes marks left by an earlier call.
                ErrorProv.SetError(txtCerPag, "")
                ErrorProv.SetError(txtCadPag, "")
                ErrorProv.SetError(txtSelPag, "")
                ' Certificate, chain and seal are each required to be non-blank, checked in that
                ' order, and only when cmbTipCadPag is at index 1.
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

            ' Like code "03", but without the bank-name fields on either side and without the
            ' certificate, chain and seal fields.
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
                Try
                    If Len(txtNumOpe.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                        txtNumOpe.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                    txtNumOpe.Focus()
                    Return False
                End Try

                ' The origin RFC follows the same rule as in the other groups: non-blank, then
                ' exactly 12 characters after Trim.
                ErrorProv.SetError(txtRfcBcoEmi, "")
                Try
                    If Len(txtRfcBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                        txtRfcBcoEmi.Focus()
                        Return False
                    End If

                    Select Case Len(txtRfcBcoEmi.Text.Trim)
                        Case 12
                        Case Else : Beep()
                            ErrorProv.SetError(txtRfcBcoEmi, "Debe ser de 12 o 13 caracteres...")
                            txtRfcBcoEmi.Focus()
                            Return False
                    End Select

                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                    txtRfcBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtCtaBcoEmi, "")
                Try
                    If Len(txtCtaBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                        txtCtaBcoEmi.Focus()
                        Return False
                    End If

                    ' Same accepted lengths as code "03": 10, 16 or 18 characters.
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 10, 16, 18
                        Case Else : Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 16 o 18 números...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select

                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                    txtCtaBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtRfcBcoRec, "")
                Try
                    If Len(txtRfcBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                        txtRfcBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoRec, "Debe indicar Rfc del beneficiario...")
                    txtRfcBcoRec.Focus()
                    Return False
                End Try

                ' For this code the only beneficiary fields required are the RFC and the account.
                ErrorProv.SetError(txtCtaBcoRec, "")
                Try
                    If Len(txtCtaBcoRec.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta del beneficiario...")
                        txtCtaBcoRec.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoRec, "Debe indicar número de cuenta del beneficiario...")
                    txtCtaBcoRec.Focus()
                    Return False
                End Try

            ' Only the origin side is checked here: rate, amount, operation number, origin RFC and
            ' origin account. No beneficiary field is required.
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
                Try
                    If Len(txtNumOpe.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                        txtNumOpe.Focus()
                        Return False
                    End If
                Catch ex As Exception
                    ErrorProv.SetError(txtNumOpe, "Debe indicar un número de operación...")
                    txtNumOpe.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtRfcBcoEmi, "")
                Try
                    If Len(txtRfcBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                        txtRfcBcoEmi.Focus()
                        Return False
                    End If

                    Select Case Len(txtRfcBcoEmi.Text.Trim)
                        Case 12
                        Case Else : Beep()
                            ErrorProv.SetError(txtRfcBcoEmi, "Debe ser de 12 o 13 caracteres...")
                            txtRfcBcoEmi.Focus()
                            Return False
                    End Select

                Catch ex As Exception
                    ErrorProv.SetError(txtRfcBcoEmi, "Debe indicar Rfc de cuenta origen...")
                    txtRfcBcoEmi.Focus()
                    Return False
                End Try

                ErrorProv.SetError(txtCtaBcoEmi, "")
                Try
                    If Len(txtCtaBcoEmi.Text.Trim) = 0 Then
                        Beep()
                        ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                        txtCtaBcoEmi.Focus()
                        Return False
                    End If

                    ' 10, 16 or 18 characters after Trim are accepted, and any other length fails
                    ' with focus on the origin account.
                    Select Case Len(txtCtaBcoEmi.Text.Trim)
                        Case 10, 16, 18
                        Case Else : Beep()
                            ErrorProv.SetError(txtCtaBcoEmi, "Debe ser de 10, 16 o 18 números...")
                            txtCtaBcoEmi.Focus()
                            Return False
                    End Select

                Catch ex As Exception
                    ErrorProv.SetError(txtCtaBcoEmi, "Debe indicar número de cuenta origen...")
                    txtCtaBcoEmi.Focus()
                    Return False
                End Try


        End Select

        ' Reached when every check of the matched group passed, or when the code matched no group.
        ' A warned amount difference does not prevent True.
        Return True

    End Function

End Class
