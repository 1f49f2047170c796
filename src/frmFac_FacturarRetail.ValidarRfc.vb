' Validates customer RFC codes by normalizing the text and recomputing a weighted modulo-11 check
' character. It works either for the current customer with a blocking message (Validar_Rfc) or for
' every customer in a batch audit. The batch path runs from mnuValRfc_Click through Leer_Clientes,
' which fills the shared dasCli and davCli. For each row it loads the mCli* fields, calls
' Validar_RfcDv, and on failure appends a line to file number 1 through Crear_ArchivoTxt. The
' routines share form-level state instead of parameters: strRfc, intVal, intTot, strDv, bolErr and
' strMsg are overwritten on each call, so bolErr and strMsg must be cleared before Validar_RfcDv
' runs.
Imports System.Data.SqlClient

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Eventos..."

#End Region

#Region " Variables..."

#End Region

#Region " Validar_Rfc..."

    Private Function Validar_Rfc() As Boolean

        ' RFCs equal to mRfcPubNa or mRfcPubEx pass without the check-digit test.
        If mCliRfc.Trim = mRfcPubNa Or mCliRfc.Trim = mRfcPubEx Then Return True

        strRfc = mCliRfc.Trim
        Try
            ' Separators and punctuation are stripped so that only RFC characters are counted;
            ' e.g. "ABC-123456.XY7" becomes "ABC123456XY7", which is 12 characters.
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
        Catch ex As Exception
        End Try
        '---
        Select Case Len(strRfc)
            Case 0
                MessageBox.Show("No tiene Rfc asignado el Receptor." & Chr(13) & _
                "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ' A 12-character RFC gets one leading space so the check character always sits at
            ' position 13 and the weights line up; the space then counts as value 37 with weight
            ' 13.
            Case 12
                strRfc = " " & strRfc
            Case 13
            Case Else
                MessageBox.Show("El RFC es inválido" & Chr(13) & _
                                 "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
        End Select

        For intKI = 1 To 13
            intVal(intKI) = 0
        Next

        ' A character's value is its zero-based position in this table: '0'-'9' are 0-9, 'A' is
        ' 10, 'N' is 23, '&' is 24, 'O' is 25, 'Z' is 36, space is 37 and 'Ñ' is 38.
        strVecDv = "0123456789ABCDEFGHIJKLMN&OPQRSTUVWXYZ Ñ"

        For intKI = 1 To 12
            ' Lowercase 'ñ' and '&' are forced to 24; any character not found in the table as
            ' written contributes 0 instead of failing the check.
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
                If Not bolExiste Then intVal(intKI) = 0
            End If
        Next intKI

        intTot = 0

        ' Weights run from 13 for the first character down to 2 for the twelfth; the thirteenth
        ' character is the check character and is not summed.
        For intKI = 1 To 12
            intTot = intTot + (intVal(intKI) * (13 - intKI + 1))
        Next intKI

        ' The check character is 11 minus the remainder, except that a remainder of 0 gives "0"
        ' and a result of 10 gives "A"; e.g. a total of 100 leaves 1, giving 10 and so "A", while
        ' a total of 113 leaves 3, giving "8".
        intRes = intTot Mod 11

        If intRes = 0 Then
            strDv = intRes.ToString.Trim
        Else
            strDv = (11 - intRes).ToString.Trim
            If strDv = "10" Then strDv = "A"
        End If

        ' The comparison uses the normalized and possibly space-padded strRfc, so the message
        ' shows that form and not the stored text.
        If strDv <> Mid(strRfc, 13, 1) Then
            MessageBox.Show("El RFC " & strRfc & " es inválido" & Chr(13) & _
                            "No se permite Facturar a este cliente." & Chr(13), "No autorizado", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        Return True

    End Function

#End Region

#Region " Eliminar_EspaciosRfc..."

    ''' <summary>
    ''' Normalizes the current customer's RFC with Elimina_Espacios. Only when that changes the text
    ''' does it set bolErr and a message and write the new value to OpeCli for the row keyed by
    ''' strClave. It uses cnnBDOpeRfc as it finds it, so that connection must already be open for
    ''' ExecuteNonQuery to work; a failure only replaces strMsg with the error text.
    ''' </summary>
    Private Sub Eliminar_EspaciosRfc()

        Try
            strRfcAnt = mCliRfc.Trim
        Catch ex As Exception
            strRfcAnt = ""
        End Try
        strRfc = strRfcAnt
        If strRfc <> "" Then
            Elimina_Espacios()
            If strRfcAnt <> strRfc Then
                bolErr = True
                strMsg = "Nuevo Rfc " & strRfc
                Try
                    strRfc5 = "UPDATE OpeCli SET OpeCli_Rfc = @Rfc" & _
                              " WHERE OpeCli_Cve = @Cve"
                    dapRfc5.UpdateCommand = New SqlCommand(strRfc5, cnnBDOpeRfc)
                    cmdRfc5 = New SqlCommand(strRfc5, cnnBDOpeRfc)
                    cmdRfc5.Parameters.AddWithValue("@Rfc", If(strRfc, ""))
                    cmdRfc5.Parameters.AddWithValue("@Cve", If(strClave, ""))
                    cmdRfc5.ExecuteNonQuery()

                Catch ex As Exception
                    strMsg = "No se actualizó el Rfc " & strRfc & ": " & ex.Message
                Finally
                    cmdRfc5.Dispose()
                End Try
            End If
        End If

    End Sub

#End Region

#Region " Elimina_Espacios..."

    ''' <summary>
    ''' Removes spaces, hyphens, dots, commas and apostrophes, then turns \ / : * ? &lt; &gt; | and
    ''' the double quote into spaces. Because spaces are removed first, the result can still hold
    ''' spaces; e.g. "AB C/12" becomes "ABC 12".
    ''' </summary>
    Private Sub Elimina_Espacios()

        Try
            strRfc = Replace(strRfc, "   ", "")
            strRfc = Replace(strRfc, "  ", "")
            strRfc = Replace(strRfc, " ", "")
            strRfc = Replace(strRfc, "-", "")
            strRfc = Replace(strRfc, ".", "")
            strRfc = Replace(strRfc, ",", "")
            strRfc = Replace(strRfc, "'", "")
            strRfc = Replace(strRfc, "\", " ")
            strRfc = Replace(strRfc, "/", " ")
            strRfc = Replace(strRfc, ":", " ")
            strRfc = Replace(strRfc, "*", " ")
            strRfc = Replace(strRfc, "?", " ")
            strRfc = Replace(strRfc, "<", " ")
            strRfc = Replace(strRfc, ">", " ")
            strRfc = Replace(strRfc, "|", " ")
            strRfc = Replace(strRfc, """", " ")
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " Validar_RfcDv..."

    ''' <summary>
    ''' Runs the same normalization and check-digit test as Validar_Rfc but reports through bolErr
    ''' and strMsg instead of message boxes, so it can run over many customers. It never clears
    ''' those two fields, so the caller resets them first. After a valid RFC it requires a non-empty
    ''' name, address, city, state and country, and reports only the first one missing. RFCs
    ''' matching mRfcPubNa or mRfcPubEx skip every check, including these fields.
    ''' </summary>
    Private Sub Validar_RfcDv()

        If mCliRfc.Trim = mRfcPubNa Or mCliRfc.Trim = mRfcPubEx Then Exit Sub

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
        '---
        Select Case Len(strRfc)
            Case 0
                bolErr = True
                strMsg = "No tiene Rfc asignado"
                Exit Sub
            Case 12
                strRfc = " " & strRfc
            Case 13
            Case Else
                bolErr = True
                strMsg = "El Rfc es inválido"
                Exit Sub
        End Select

        For intKI = 1 To 13
            intVal(intKI) = 0
        Next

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
                If Not bolExiste Then intVal(intKI) = 0
            End If
        Next intKI

        intTot = 0

        For intKI = 1 To 12
            intTot = intTot + (intVal(intKI) * (13 - intKI + 1))
        Next intKI

        intRes = intTot Mod 11

        If intRes = 0 Then
            strDv = intRes.ToString.Trim
        Else
            strDv = (11 - intRes).ToString.Trim
            If strDv = "10" Then strDv = "A"
        End If

        If strDv <> Mid(strRfc, 13, 1) Then

            bolErr = True
            strMsg = "El Rfc es inválido"
            Exit Sub

        End If

        If Len(mCliRfc.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene Rfc asignado"
            Exit Sub
        End If
        '---
        If Len(mCliNom.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene nombre asignado"
            Exit Sub
        End If
        '---
        If Len(mCliDom.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene domicilio asignado"
            Exit Sub
        End If
        '---
        If Len(mCliCiu.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene ciudad asignada"
            Exit Sub
        End If
        '---
        If Len(mCliEdo.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene estado asignado"
            Exit Sub
        End If
        '---
        If Len(mCliPai.Trim) = 0 Then
            bolErr = True
            strMsg = "No tiene país asignado"
            Exit Sub
        End If


    End Sub

#End Region

#Region " mnuValRfc_Click..."

    ''' <summary>
    ''' After confirmation, this audits every customer loaded by Leer_Clientes and writes one CSV
    ''' line for each failing customer. It then reports the count and opens the file with the
    ''' notepad.exe under strPF and strDirSie.
    ''' </summary>
    Private Sub mnuValRfc_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles mnuValRfc.Click, ValidarRfcEInformaciónToolStripMenuItem.Click
        '---
        Respuesta = MessageBox.Show( _
        "Desea validar la información de todos los clientes ?" & Chr(13) & Chr(13) & _
        "ESTE PROCESO VALIDA:" & Chr(13) & _
        "La estructura del RFC." & Chr(13) & _
        "Que existan los campos: Nombre, Dirección, Rfc," & Chr(13) & _
        "Ciudad, Estado y País." & Chr(13) & _
        "Confirmar...", "Validar Información...", _
                  MessageBoxButtons.YesNo, _
                  MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            '---
            Leer_Clientes()
            If davCli.Count <= 0 Then
                Exit Sub
            End If
            ' The row count goes into intMax before Parametros_ProgressBar runs, and the loop
            ' calls PerformStep once per row.
            intMax = davCli.Count
            Parametros_ProgressBar()
            '---
            strArch = "C:\SierraDocs\Varios\ResultadoRfc.csv"
            ' Any previous report is deleted, and the error raised when no file exists is ignored.
            Try
                Kill(strArch)
            Catch ex As Exception
            End Try

            ' File number 1 stays open for the whole loop because Crear_ArchivoTxt writes to it by
            ' number.
            FileOpen(1, strArch, OpenMode.Output)

            bolResp = False
            intErr = 0
            ' Rows are read by index from the table while the count comes from davCli, the table's
            ' default view with no sort or filter set here.
            For intDv = 0 To (davCli.Count - 1)
                ' bolResp is cleared before the loop, and the loop stops early if it becomes True.
                If bolResp Then Exit For
                '---
                PBar1.PerformStep()
                '---
                Try
                    dr1 = dasCli.Tables("tblCli").Rows(intDv)
                    Try
                        ' Each column is read in its own Try, so a null or missing value empties
                        ' only that field and the customer is still checked. The city comes from
                        ' column aNoc.
                        strClave = dr1.Item("aCve")
                    Catch ex As Exception
                        strClave = ""
                    End Try
                    Try
                        mCliRfc = dr1.Item("aRfc")
                    Catch ex As Exception
                        mCliRfc = ""
                    End Try
                    Try
                        mCliNom = dr1.Item("aNom")
                    Catch ex As Exception
                        mCliNom = ""
                    End Try
                    Try
                        mCliDom = dr1.Item("aDom")
                    Catch ex As Exception
                        mCliDom = ""
                    End Try
                    Try
                        mCliCiu = dr1.Item("aNoc")
                    Catch ex As Exception
                        mCliCiu = ""
                    End Try
                    Try
                        mCliEdo = dr1.Item("aEdo")
                    Catch ex As Exception
                        mCliEdo = ""
                    End Try
                    Try
                        mCliPai = dr1.Item("aPai")
                    Catch ex As Exception
                        mCliPai = ""
                    End Try

                    ' These are reset for every row because Validar_RfcDv only ever sets them.
                    bolErr = False
                    strMsg = ""
                    Validar_RfcDv()
                    If bolErr Then
                        intErr = intErr + 1
                        Crear_ArchivoTxt()
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                Finally
                End Try
            Next intDv
            FileClose(1)
            '---
            PBar1.Visible = False
            If intErr > 0 Then
                If Dir(strArch, FileAttribute.Normal) = "" Then
                    MessageBox.Show("No existe el reporte.." & strArch, _
                                    "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Exit Sub
                End If
                '---
                MessageBox.Show("Archivo creado en: " & strArch & Chr(13) & _
                "Se detectaron " & intErr.ToString & " de " & davCli.Count.ToString & _
                ", registros con problemas." & Chr(13) & "No se permite facturar.", _
"No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                '---
                ChDir(strDirTxt)
                Try
                    proLoc = New Process
                    proLoc.StartInfo.FileName = strPF & strDirSie & "\Facturación\notepad.exe"
                    proLoc.StartInfo.Arguments = strArch
                    proLoc.StartInfo.WindowStyle = _
                    ProcessWindowStyle.Normal
                    proLoc.Start()
                    ' WaitForExit blocks the form until the editor is closed.
                    proLoc.WaitForExit()
                    proLoc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End If

    End Sub

#End Region

#Region " Crear_ArchivoTxt..."

    ''' <summary>
    ''' Appends one fixed-width record for the current customer to file number 1, which the caller
    ''' must already have open. The record holds the key, RFC, name and strMsg, separated by ", ".
    ''' </summary>
    Private Sub Crear_ArchivoTxt()

        strLinea = ""
        '-----
        If Len(mCliNom.Trim) > 60 Then mCliNom = Mid(mCliNom, 1, 60)

        '-----
        Try
            ' The key is right-aligned in 5 characters, so "42" becomes "   42, ". A key longer
            ' than 5 characters, or an RFC longer than 20, is written whole with no padding.
            strLinea = StrDup(Math.Max(0, 5 - Len(strClave.Trim)), " ") & strClave.Trim & ", "
            ' The RFC written is the stored mCliRfc, not the normalized strRfc, left-aligned and
            ' padded to 20.
            strLinea = strLinea & mCliRfc.Trim & StrDup(Math.Max(0, 20 - Len(mCliRfc.Trim)), " ") & ", "
            ' The name was cut to its first 60 characters before trimming, so leading spaces count
            ' toward the limit; a 75-character name keeps characters 1 to 60.
            strLinea = strLinea & mCliNom.Trim & StrDup(Math.Max(0, 60 - Len(mCliNom.Trim)), " ") & ", "
            strLinea = strLinea & strMsg
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        '---
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try


        ' Print writes no line end, so PrintLine with no data ends the record. It sits outside any
        ' Try, so a failure here reaches the caller's handler.
        PrintLine(1)
        '---
    End Sub

#End Region

#Region " Leer_Clientes..."

    ''' <summary>
    ''' Loads every row of vwCli, ordered by aCve, into table tblCli of dasCli and exposes it
    ''' through davCli, which mnuValRfc_Click reads after this returns. On any error it shows the
    ''' message and sets davCli to an empty view, so the caller sees a count of 0 and stops.
    ''' </summary>
    Private Sub Leer_Clientes()

        Try
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            '------
            strCli = "SELECT * FROM vwCli ORDER BY aCve"
            '---
            dapCli.SelectCommand = _
            New SqlCommand(strCli, cnnBDOpeCli)
            dasCli = New DataSet
            dapCli.Fill(dasCli, "tblCli")
            datCli = dasCli.Tables("tblCli")
            If dasCli Is Nothing Then
            Else
                davCli = New DataView
                davCli = dasCli.Tables("tblCli").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            davCli = New DataView(New DataTable)
            '---
        Finally
            ' Cleanup runs on success and failure alike, so cnnBDOpeCli is closed after every
            ' call.
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try

    End Sub

#End Region

End Class
