' Checks the data needed before an electronic invoice can be issued from the billing form: the
' authorised folio range, the signing key's password, the certificate's expiry date, the issuer's
' and customer's fiscal fields, and the check digit of the customer RFC. The methods take no
' parameters and return nothing by argument; they read form-level fields such as mFeFol, mCliRfc
' and modVecFac, and report through labels, strRfc, bolStaErr or the bolErr/strMsg pair.
' Validar_Rfc and Validar_RfcDv compute the same mod-11 check digit. Validar_Rfc alerts with a
' message box, while Validar_RfcDv only records the error for its caller. Eliminar_EspaciosRfc
' cleans the RFC through Elimina_Espacios and writes the cleaned value back to OpeCli when it
' changed.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text
Imports System.Net.Mail
Imports System.Web.Mail
Imports LorvaTo.CFD
Imports System.Net.Dns
Imports System.Transactions

Partial Public Class frmFac_Facturar
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when some OpeFeFol row has a range from OpeFeFol_Ini to OpeFeFol_Fin that
    ''' contains the current folio mFeFol. It also copies that row's range and approval data into
    ''' the form labels; mFeNumApr and mFeAnoApr are cleared first, so a failed lookup leaves them
    ''' empty.
    ''' </summary>
    Private Function Validar_FolioAutorizado() As Boolean
        Try
            mFeNumApr = ""
            mFeAnoApr = ""

            ' Opens its own connection, separate from cnnBDOpe. Every exit path below closes and
            ' disposes it again.
            cnnBDOpeFeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFeFol.Open()
            ' Only the first matching row is read. If ranges overlap, the row the server returns
            ' first decides the approval number and year.
            strFolFe = "SELECT * FROM OpeFeFol WHERE " & PreparaStr(mFeFol) & " >= OpeFeFol_Ini AND " & PreparaStr(mFeFol) & " <= OpeFeFol_Fin"
            cmdFolFe = New SqlCommand(strFolFe, cnnBDOpeFeFol)
            dapFolFe.SelectCommand = New System.Data.SqlClient.SqlCommand(strFolFe, cnnBDOpeFeFol)
            darFolFe = cmdFolFe.ExecuteReader
            If darFolFe.HasRows Then
                If darFolFe.Read = True Then
                    fraFe.Visible = False
                    ' Each column is read in its own Try, so a NULL or a non-integer value in one
                    ' column only blanks that value and its label without aborting the lookup.
                    ' Columns 0 and 1 are read as integers; columns 4 and 5 are read as trimmed
                    ' strings.
                    Try
                        strFolIni = darFolFe.GetInt32(0).ToString
                    Catch ex As Exception
                        strFolIni = ""
                    End Try
                    lblFolIni.Text = strFolIni
                    Try
                        strFolFin = darFolFe.GetInt32(1).ToString
                    Catch ex As Exception
                        strFolFin = ""
                    End Try
                    lblFolFin.Text = strFolFin
                    Try
                        mFeNumApr = darFolFe.GetString(4).Trim
                    Catch ex As Exception
                        mFeNumApr = ""
                    End Try
                    lblNumApr.Text = mFeNumApr
                    Try
                        mFeAnoApr = darFolFe.GetString(5).Trim
                    Catch ex As Exception
                        mFeAnoApr = ""
                    End Try
                    lblAnoApr.Text = mFeAnoApr
                    ' The certificate number and the expiry text come from fields set elsewhere,
                    ' not from this row. Validar_Caducidad later parses the same mFeCadCer text.
                    lblCer.Text = mFeNumCer
                    lblCad.Text = mFeCadCer
                    If Mid(modVecFac, 56, 1) = "1" Then
                        fraFe.Visible = False
                    Else
                        fraFe.Visible = False
                    End If
                    ' Every return path repeats this cleanup, in the same order, before leaving.
                    cmdFolFe.Dispose()
                    dapFolFe.Dispose()
                    darFolFe.Close()
                    cnnBDOpeFeFol.Close()
                    cnnBDOpeFeFol.Dispose()
                    Return True
                Else
                    fraFe.Visible = False
                    cmdFolFe.Dispose()
                    dapFolFe.Dispose()
                    darFolFe.Close()
                    cnnBDOpeFeFol.Close()
                    cnnBDOpeFeFol.Dispose()
                    Return False

                End If
            Else
                fraFe.Visible = False
                cmdFolFe.Dispose()
                dapFolFe.Dispose()
                darFolFe.Close()
                cnnBDOpeFeFol.Close()
                cnnBDOpeFeFol.Dispose()
                Return False
            End If
        Catch ex As Exception
            ' cmdFolFe and darFolFe are tested for Nothing because the exception may occur before
            ' they are assigned, for example when Open fails.
            If cmdFolFe IsNot Nothing Then cmdFolFe.Dispose()
            dapFolFe.Dispose()
            If darFolFe IsNot Nothing Then darFolFe.Close()
            cnnBDOpeFeFol.Close()
            cnnBDOpeFeFol.Dispose()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Proves the key file and password work by actually signing a fixed sample chain string. The
    ''' result lands in mFeSelDig.
    ''' </summary>
    Private Function Validar_PasswordDeSelloDig() As Boolean
        strCadOri = "||2.0|A|1|2009-08-16T16:30:00|1|2009|ingreso|Una sola exhibición|350.00|5.25|397.25|ISP900909Q88|Industrias del Sur Poniente, S.A. de C.V.|Alvaro Obregón|37|3|Col. Roma Norte|México|Cuauhtémoc|Distrito Federal|México|06700|Pino Suarez|23|Centro|Monterrey|Monterrey|Nuevo Léon|México|95460|GOTL800101AB1|Laura Gómez Treviño|Robles|18|Las Flores|Monterrey|Monterrey|Nuevo León|México|95465|10|Caja|Vasos decorados|20.00|200|1|pieza|Charola metálica|150.00|150|IVA|15.00|52.50||"

        ' The key path mFeRutSel and the password mFeSelPsw are passed to
        ' LorvaTo.CFD.CryptoCFD.Cifrar. Only the length of the result is checked here; its content
        ' is not.
        mFeSelDig = LorvaTo.CFD.CryptoCFD.Cifrar(mFeRutSel, New System.Text.StringBuilder(mFeSelPsw), strCadOri)
        ' An empty signature counts as failure: the user hears a beep and the method returns
        ' False. No message box is shown.
        If Len(mFeSelDig) = 0 Then
            Beep()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Compares the certificate expiry date in mFeCadCer with the invoice date in dtpFec. If
    ''' parsing throws, the Catch falls through and the function returns its default value, False.
    ''' </summary>
    Private Function Validar_Caducidad() As Boolean
        'CADUCIDADES
        Try
            ' Takes characters 1-4 as the year, 6-7 as the month and up to three characters from 9
            ' as the day. For example, "2010-05-31" gives DateSerial(2010, 5, 31).
            datFecCad = DateSerial(Mid(mFeCadCer, 1, 4), Mid(mFeCadCer, 6, 2), Mid(mFeCadCer, 9, 3))
            ' The comparison is strict, so a certificate that expires on the invoice date itself
            ' still passes.
            If datFecCad < Me.dtpFec.Value.Date Then
                Beep()
                Return False
            Else
                Return True
            End If
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Checks are made only when the character at position 56 of modVecFac is "1"; otherwise the
    ''' method returns True without checking anything.
    ''' </summary>
    Private Function Validar_Emisor() As Boolean
        'EMISOR
        If Mid(modVecFac, 56, 1) = "1" Then
            ' The issuer fields are checked in a fixed order. The first blank one shows its own
            ' message, sets bolStaErr and stops, so the user sees only one missing field at a
            ' time.
            If Len(modNombreEmpresa.Trim) = 0 Then
                MessageBox.Show("No tiene Nombre de empresa asignada el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modRfc.Trim) = 0 Then
                MessageBox.Show("No tiene Rfc asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modDom.Trim) = 0 Then
                MessageBox.Show("No tiene Domicilio asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modNum.Trim) = 0 Then
                MessageBox.Show("No tiene Número Exterior asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modCol.Trim) = 0 Then
                MessageBox.Show("No tiene Colonia asignada el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modCiu.Trim) = 0 Then
                MessageBox.Show("No tiene Ciudad asignada el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modCodPos.Trim) = 0 Then
                MessageBox.Show("No tiene código postal asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modMun.Trim) = 0 Then
                MessageBox.Show("No tiene Municipio o Delegación asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modEdo.Trim) = 0 Then
                MessageBox.Show("No tiene Estado asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(modPai.Trim) = 0 Then
                MessageBox.Show("No tiene País asignado el Emisor." + Chr(13) + "No se permite Facturar." + Chr(13) + "Actualize en Mantenimiento datos generales.", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Uses the same position-56 flag and first-blank-stops pattern as Validar_Emisor, applied to
    ''' the customer's RFC, name, city, state and country. The customer address is not checked here,
    ''' unlike in Validar_RfcDv.
    ''' </summary>
    Private Function Validar_Receptor() As Boolean
        'RECEPTOR
        If Mid(modVecFac, 56, 1) = "1" Then
            ' A blank RFC fails here before any check-digit test is done.
            If Len(mCliRfc.Trim) = 0 Then
                MessageBox.Show("No tiene Rfc asignado el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(mCliNom.Trim) = 0 Then
                MessageBox.Show("No tiene Nombre asignado el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(mCliCiu.Trim) = 0 Then
                MessageBox.Show("No tiene Ciudad asignada el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(mCliEdo.Trim) = 0 Then
                MessageBox.Show("No tiene Estado asignado el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
            If Len(mCliPai.Trim) = 0 Then
                MessageBox.Show("No tiene País asignado el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' The generic RFCs held in mRfcPubNa and mRfcPubEx skip the check-digit test entirely and
    ''' return True.
    ''' </summary>
    Private Function Validar_Rfc() As Boolean
        'Voy a validar el RFC
        If mCliRfc.Trim = mRfcPubNa Or mCliRfc.Trim = mRfcPubEx Then
        Else
            ' Only strRfc is cleaned; mCliRfc itself is left unchanged.
            strRfc = mCliRfc.Trim
            Try
                ' Double spaces are removed before single spaces, together with dashes, dots,
                ' commas and apostrophes. This lets a value like "ABC-010101-XY1" reach the length
                ' test as 12 characters.
                strRfc = Replace(strRfc, "  ", "")
                strRfc = Replace(strRfc, " ", "")
                strRfc = Replace(strRfc, "-", "")
                strRfc = Replace(strRfc, ".", "")
                strRfc = Replace(strRfc, ",", "")
                strRfc = Replace(strRfc, "'", "")
            Catch ex As Exception
            End Try

            ' Only 12 or 13 characters are accepted after cleaning; any other length is rejected
            ' before the digit is computed.
            Select Case Len(strRfc)
                Case 0
                    MessageBox.Show("No tiene Rfc asignado el Receptor." + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bolStaErr = True
                    Return False
                Case 12
                    ' A 12-character RFC gets a leading space, so its check digit sits at position
                    ' 13 like a 13-character one. The space then counts as value 37 with weight
                    ' 13, adding 481 to the sum.
                    strRfc = " " + strRfc 'si me llegara a faltar 1 espacio al inicio para validarlo
                Case 13
                Case Else
                    MessageBox.Show("El RFC es inválido" + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    bolStaErr = True
                    Return False
            End Select

            ' intVal is shared with Validar_RfcDv, so it is cleared before each use.
            For intKI = 1 To 13
                intVal(intKI) = 0
            Next intKI

            ' A character's value is its 0-based index in this table: "0"-"9" give 0-9, "A" gives
            ' 10, "N" gives 23, "&" gives 24, "O" gives 25, "Z" gives 36, space gives 37 and "Ñ"
            ' gives 38.
            strVecDv = "0123456789ABCDEFGHIJKLMN&OPQRSTUVWXYZ Ñ"
            For intKI = 1 To 12
                ' A lowercase "ñ" is given the same value, 24, as "&".
                If Mid(strRfc, intKI, 1) = "ñ" Or Mid(strRfc, intKI, 1) = "&" Then
                    intVal(intKI) = 24
                Else
                    bolExiste = False
                    For intKJ = 1 To 39
                        If Mid(strVecDv, intKJ, 1) = Mid(strRfc, intKI, 1) Then
                            intVal(intKI) = intKJ - 1
                            bolExiste = True
                            Exit For
                        End If
                    Next intKJ
                    ' Any character not found in the table, including lowercase letters, counts as
                    ' 0.
                    If bolExiste = False Then
                        intVal(intKI) = 0
                    End If
                End If
            Next intKI

            ' Only the first 12 characters are weighted; the 13th is the digit being checked.
            intTot = 0
            For intKI = 1 To 12
                ' The weight is 14 minus the position, so position 1 has weight 13 and position 12
                ' has weight 2. For "AAAA00000000", the sum is 10*(13+12+11+10) = 460.
                intTot = intTot + intVal(intKI) * (13 - intKI + 1)
            Next intKI

            ' Continuing the example, 460 Mod 11 = 9, so the expected digit is 11 - 9 = 2, and
            ' "AAAA000000002" passes.
            intRes = intTot Mod 11

            ' A remainder of 0 gives the digit "0", not "11".
            If intRes = 0 Then
                strDv = intRes.ToString.Trim
            Else
                strDv = (11 - intRes).ToString.Trim

                ' A remainder of 1 gives 10, which is written as the letter "A".
                If strDv = "10" Then
                    strDv = "A"
                End If
            End If

            ' The comparison is with the 13th character of the cleaned and padded text, so a
            ' lowercase "a" does not match "A".
            If strDv <> Mid(strRfc, 13, 1) Then
                MessageBox.Show("El RFC " + strRfc + " es inválido" + Chr(13) + "No se permite Facturar a este cliente." + Chr(13) + "", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                bolStaErr = True
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Normalises the customer RFC and, if normalising changed it, saves the new value to OpeCli
    ''' for the customer in strClave. It then raises bolErr with a "Nuevo Rfc" message so the caller
    ''' can tell the user.
    ''' </summary>
    Private Sub Eliminar_EspaciosRfc()
        Try
            ' The Try guards against mCliRfc being Nothing, which would make Trim throw; in that
            ' case the RFC is treated as empty.
            strRfcAnt = mCliRfc.Trim
        Catch ex As Exception
            strRfcAnt = ""
        End Try
        strRfc = strRfcAnt
        ' An empty RFC is neither cleaned nor written back.
        If strRfc <> "" Then
            Elimina_Espacios()
            ' The update runs only when the cleaned text differs from the trimmed original, so an
            ' RFC that is already clean causes no database write.
            If strRfcAnt <> strRfc Then
                bolErr = True
                strMsg = "Nuevo Rfc " + strRfc
                Try
                    ' The update uses cnnBDOpe, which this method never opens, so that connection
                    ' must already be open. Any failure is swallowed by the empty Catch.
                    strRfc5 = "UPDATE OpeCli SET " & _
                    "OpeCli_Rfc = " & PreparaStr(strRfc) & " " & _
                    "WHERE OpeCli_Cve = " & PreparaStr(strClave)
                    dapRfc5.UpdateCommand = New System.Data.SqlClient.SqlCommand(strRfc5, cnnBDOpe)
                    cmdRfc5 = New System.Data.SqlClient.SqlCommand(strRfc5, cnnBDOpe)
                    cmdRfc5.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    cmdRfc5.Dispose()
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works on strRfc in place and is shared with Eliminar_EspaciosRfc.
    ''' </summary>
    Private Sub Elimina_Espacios()
        Try
            ' Runs of spaces and the punctuation . - , ' are removed completely.
            strRfc = Replace(strRfc, "   ", "")
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
            ' These characters are replaced with a space rather than removed. Because the spaces
            ' were stripped earlier, these new spaces remain in the result.
            strRfc = Replace(strRfc, "\", " ")
            strRfc = Replace(strRfc, "/", " ")
            strRfc = Replace(strRfc, ":", " ")
            strRfc = Replace(strRfc, "*", " ")
            strRfc = Replace(strRfc, "?", " ")
            strRfc = Replace(strRfc, "<", " ")
            strRfc = Replace(strRfc, ">", " ")
            strRfc = Replace(strRfc, "|", " ")
            strRfc = Replace(strRfc, Chr(34), " ")
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Runs the same check-digit algorithm as Validar_Rfc, but without message boxes: it only sets
    ''' bolErr and a short text in strMsg. It then goes on to check the customer's required fields.
    ''' </summary>
    Private Sub Validar_RfcDv()
        'Voy a validar el RFC
        If mCliRfc.Trim = mRfcPubNa Or mCliRfc.Trim = mRfcPubEx Then
            'No validar el dígito verificador
            Exit Sub
        End If

        ' The cleanup, padding and weighting steps below mirror Validar_Rfc, so any change to the
        ' algorithm must be made in both places.
        strRfc = mCliRfc.Trim
        Try
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception
        End Try

        ' A blank or wrong-length RFC ends the method here, so the name and address checks further
        ' down are not reached.
        Select Case Len(strRfc)
            Case 0
                ' Only bolErr and strMsg are set here, never bolStaErr, so callers must read this
                ' pair rather than the flag used by the message-box validators.
                bolErr = True
                strMsg = "No tiene Rfc asignado"
                Exit Sub
            Case 12
                strRfc = " " + strRfc 'si me llegara a faltar 1 espacio al inicio para validarlo
            Case 13
            Case Else
                bolErr = True
                strMsg = "El Rfc es inválido"
                Exit Sub
        End Select

        For intKI = 1 To 13
            intVal(intKI) = 0
        Next intKI

        ' Uses the same table and values as Validar_Rfc: "&" and lowercase "ñ" give 24, and
        ' characters not in the table give 0.
        strVecDv = "0123456789ABCDEFGHIJKLMN&OPQRSTUVWXYZ Ñ"
        For intKI = 1 To 12
            If Mid(strRfc, intKI, 1) = "ñ" Or Mid(strRfc, intKI, 1) = "&" Then
                intVal(intKI) = 24
            Else
                bolExiste = False
                For intKJ = 1 To 39
                    If Mid(strVecDv, intKJ, 1) = Mid(strRfc, intKI, 1) Then
                        intVal(intKI) = intKJ - 1
                        bolExiste = True
                        Exit For
                    End If
                Next intKJ
                If bolExiste = False Then
                    intVal(intKI) = 0
                End If
            End If
        Next intKI

        intTot = 0
        For intKI = 1 To 12
            intTot = intTot + intVal(intKI) * (13 - intKI + 1)
        Next intKI

        intRes = intTot Mod 11

        If intRes = 0 Then
            strDv = intRes.ToString.Trim
        Else
            strDv = (11 - intRes).ToString.Trim
            If strDv = "10" Then
                strDv = "A"
            End If
        End If

        ' A check-digit mismatch stops the method before the field checks run, so at most one
        ' message is reported.
        If strDv <> Mid(strRfc, 13, 1) Then
            bolErr = True
            strMsg = "El Rfc es inválido"
            Exit Sub
        End If

        ' The field checks run in a fixed order and stop at the first blank field. Unlike
        ' Validar_Receptor, they do not depend on the position-56 flag.
        If mCliRfc.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene Rfc asignado"
            Exit Sub
        End If

        If mCliNom.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene nombre asignado"
            Exit Sub
        End If

        ' The customer address is checked here, although Validar_Receptor does not check it.
        If mCliDom.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene domicilio asignado"
            Exit Sub
        End If

        If mCliCiu.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene ciudad asignada"
            Exit Sub
        End If

        If mCliEdo.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene estado asignado"
            Exit Sub
        End If

        If mCliPai.Trim.Length = 0 Then
            bolErr = True
            strMsg = "No tiene país asignado"
            Exit Sub
        End If
    End Sub
End Class
