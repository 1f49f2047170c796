' Loads catalog CSV files from a TxtSat folder beside the running assembly into
' operations-database tables, writes fixed RFC values onto bank rows, reads a folio number, strips
' punctuation from a client string and guards a price-editing form with a password. The loaders
' and the bank update share the form-level connection cnnBDOpe. Each opens it from modstrcnnBDOpe,
' hands every statement over through shared fields such as strDatos or strVersion, and closes it
' when the whole file or list is done. File access always uses file number 1, so only one catalog
' file is read at a time.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Reflection
Imports System.Activator
Imports System.Runtime.InteropServices
Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads the country catalog into OpePaiSat, one INSERT per line, with no header lines skipped.
    ''' intK is only incremented here and never reset or read.
    ''' </summary>
    Private Sub Alta_PaisesSat()
        Dim Arreglo() As Object

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        ' Resolves the folder of the executing assembly. UriBuilder turns the CodeBase URI into a
        ' path and UnescapeDataString decodes sequences such as %20, so the CSV is found next to
        ' the program.
        strArch = Path.GetDirectoryName(Uri.UnescapeDataString(New UriBuilder(Assembly.GetExecutingAssembly().CodeBase).Path))
        strArch += "\TxtSat\c_Pais.csv"

        Try
            ' Any failure to open or read the file lands in the empty Catch below, so a missing
            ' file just inserts nothing and the connection is still closed.
            FileOpen(1, strArch, OpenMode.Input)

            Do While Not EOF(1)
                strLinea = LineInput(1)
                intK = intK + 1
                ' A plain comma split, so a quoted field that contains a comma is broken into
                ' extra elements and the name keeps only its first part.
                Arreglo = Split(strLinea, ",")
                Try
                    ' A line without a first element throws here and is treated as an empty key,
                    ' which skips the line.
                    strCve = Arreglo(0).Trim()
                Catch ex As Exception
                    strCve = ""
                End Try
                If Not strCve = "" Then
                    ' Keys longer than 12 characters are dropped, for example a title or note
                    ' line, and only short codes are inserted.
                    If Not Len(strCve) > 12 Then
                        Try
                            strNom = Arreglo(1).Trim()
                        Catch ex As Exception
                            strNom = ""
                        End Try
                        strDatos = "INSERT INTO OpePaiSat " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                        Actualiza_datosOpe2()
                    End If
                End If

            Loop
            FileClose(1)
        Catch ex As Exception
        End Try
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cmdDatos.Dispose()

    End Sub
    ''' <summary>
    ''' Loads the station catalog into OpeEstSat, skipping the first five lines of the file as
    ''' headers.
    ''' </summary>
    Private Sub Alta_EstacionesSat()
        Dim Arreglo() As Object

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        strArch = Path.GetDirectoryName(Uri.UnescapeDataString(New UriBuilder(Assembly.GetExecutingAssembly().CodeBase).Path))
        strArch += "\TxtSat\c_Estaciones.csv"

        Try
            FileOpen(1, strArch, OpenMode.Input)
            intK = 0
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intK = intK + 1
                If intK > 5 Then
                    Arreglo = Split(strLinea, ",")
                    Try
                        strCve = Arreglo(0).Trim()
                    Catch ex As Exception
                        strCve = ""
                    End Try
                    Try
                        strNom = Arreglo(1).Trim()
                        ' Double quotes around the name are removed so the stored text holds only
                        ' the value.
                        strNom = strNom.Replace("""", "")
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    If Not strCve = "" Then
                        strDatos = "INSERT INTO OpeEstSat " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                        Actualiza_datosOpe2()
                    End If
                End If
            Loop
            FileClose(1)
        Catch ex As Exception
        End Try
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cmdDatos.Dispose()

    End Sub
    ''' <summary>
    ''' Generic catalog loader: intTip, set by the caller, picks both the CSV file and the target
    ''' table, and every file skips its first five lines. A value of intTip outside 1 to 7 leaves
    ''' strArch as a bare folder, so FileOpen fails and is swallowed.
    ''' </summary>
    Private Sub Alta_Catalogo()
        Dim Arreglo() As Object

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        strArch = Path.GetDirectoryName(Uri.UnescapeDataString(New UriBuilder(Assembly.GetExecutingAssembly().CodeBase).Path))
        ' Keeps a second copy of the base folder because strArch gets a file name appended, and
        ' the extra colony files read after the main loop need the bare folder.
        strArch1 = Path.GetDirectoryName(Uri.UnescapeDataString(New UriBuilder(Assembly.GetExecutingAssembly().CodeBase).Path))
        Select Case intTip
            Case 1
                strArch += "\TxtSat\c_Estaciones.csv"
            Case 2
                strArch += "\TxtSat\c_Municipio.csv"
            Case 3
                strArch += "\TxtSat\c_ClaveProdServ.csv"
            Case 4
                strArch += "\TxtSat\c_MaterialPeligroso.csv"
            Case 5
                strArch += "\TxtSat\c_ClaveUnidad.csv"
            Case 6
                strArch += "\TxtSat\c_FraccionArancelaria.csv"
            Case 7
                strArch += "\TxtSat\c_Colonia_1.csv"
        End Select


        Try
            FileOpen(1, strArch, OpenMode.Input)
            intK = 0
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intK = intK + 1
                If intK > 5 Then
                    Arreglo = Split(strLinea, ",")
                    Try
                        strCve = Arreglo(0).Trim()
                    Catch ex As Exception
                        strCve = ""
                    End Try
                    Try
                        strNom = Arreglo(1).Trim()
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    If Not strCve = "" Then
                        Select Case intTip
                            Case 1
                                ' Station rows whose key starts with "(" are skipped by jumping to
                                ' the end of the loop body.
                                If Mid(strCve, 1, 1) = "(" Then
                                    GoTo sigue
                                End If
                                strDatos = "INSERT INTO OpeCatEst_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                Actualiza_datosOpe2()
                            Case 2
                                Try
                                    ' The municipality file has a third column, stored as a third
                                    ' value.
                                    strNom2 = Arreglo(2).Trim()
                                Catch ex As Exception
                                    strNom2 = ""
                                End Try
                                Try
                                    ' Left-pads the key with zeros to three characters, e.g. "7"
                                    ' becomes "007". A key longer than three gives StrDup a
                                    ' negative count, which throws, so the key becomes empty and
                                    ' the row is skipped.
                                    strCve = StrDup(3 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If Not strCve = "" Then
                                    strDatos = "INSERT INTO OpeCatMun_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 3
                                Try
                                    ' Pads product or service keys to eight digits, e.g. "1010101"
                                    ' becomes "01010101". Keys longer than eight are dropped
                                    ' through the same exception path.
                                    strCve = StrDup(8 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If Not strCve = "" Then
                                    strDatos = "INSERT INTO OpeCatCvePro_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 4
                                Try
                                    ' Hazardous-material keys are padded to four characters, e.g.
                                    ' "12" becomes "0012".
                                    strCve = StrDup(4 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If Not strCve = "" Then
                                    strDatos = "INSERT INTO OpeCatMatPel_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 5
                                ' Unit keys longer than three characters are not inserted.
                                If Not Len(strCve) > 3 Then
                                    strDatos = "INSERT INTO OpeCatCveUni_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 6
                                ' Tariff-fraction keys are inserted as read, with no padding or
                                ' length check.
                                strDatos = "INSERT INTO OpeCatFraAra_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                Actualiza_datosOpe2()
                            Case 7
                                Try
                                    strNom2 = Arreglo(2).Trim()
                                Catch ex As Exception
                                    strNom2 = ""
                                End Try
                                Try
                                    ' Colony keys are padded to four characters. Longer keys throw
                                    ' and are skipped.
                                    strCve = StrDup(4 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If Not strCve = "" Then
                                    strDatos = "INSERT INTO OpeCatColCp_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                    Actualiza_datosOpe2()
                                End If
                        End Select
                    End If
                End If
' Jump target for skipped station rows, so the loop moves on to the next line.
sigue:
            Loop
            FileClose(1)
        Catch ex As Exception
        End Try
        ' The colony catalog is split across three files. After c_Colonia_1 has been read by the
        ' main loop, parts 2 and 3 are read here with the same header skip, padding and
        ' three-column INSERT into OpeCatColCp_c.
        If intTip = 7 Then
            For intI = 1 To 2
                Select Case intI
                    Case 1
                        strArch = strArch1 + "\TxtSat\c_Colonia_2.csv"
                    Case 2
                        strArch = strArch1 + "\TxtSat\c_Colonia_3.csv"
                End Select


                Try
                    ' File number 1 can be reused because FileClose ran after the previous file
                    ' was read.
                    FileOpen(1, strArch, OpenMode.Input)
                    intK = 0
                    Do While Not EOF(1)
                        strLinea = LineInput(1)
                        intK = intK + 1
                        If intK > 5 Then
                            Arreglo = Split(strLinea, ",")
                            Try
                                strCve = Arreglo(0).Trim()
                                strCve = StrDup(4 - Len(strCve), "0") & strCve
                            Catch ex As Exception
                                strCve = ""
                            End Try
                            Try
                                strNom = Arreglo(1).Trim()
                            Catch ex As Exception
                                strNom = ""
                            End Try
                            Try
                                strNom2 = Arreglo(2).Trim()
                            Catch ex As Exception
                                strNom2 = ""
                            End Try
                            If Not strCve = "" Then
                                strDatos = "INSERT INTO OpeCatColCp_c " & "VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                Actualiza_datosOpe2()
                            End If
                        End If
                    Loop
                    FileClose(1)
                Catch ex As Exception
                End Try
            Next intI
        End If
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cmdDatos.Dispose()

    End Sub
    ''' <summary>
    ''' Writes a fixed RFC onto nine bank rows in OpeSatBan. Each pass sets strCveBcoSat and
    ''' strRfcBco, then Actualizar_RfcBcoSat builds and runs the UPDATE. The connection is opened
    ''' once before the loop because Actualiza_BDOpe2 uses it without opening it.
    ''' </summary>
    Private Sub Actualizar_BcoSat()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()

        For intI = 1 To 9
            Select Case intI
                Case 1
                    strCveBcoSat = "062"
                    strRfcBco = "BAF950102JP5"
                    Actualizar_RfcBcoSat()
                Case 2
                    strCveBcoSat = "030"
                    strRfcBco = "BBA940707IE1"
                    Actualizar_RfcBcoSat()
                Case 3
                    strCveBcoSat = "036"
                    strRfcBco = "BII931004P61"
                    Actualizar_RfcBcoSat()
                Case 4
                    strCveBcoSat = "072"
                    strRfcBco = "BMN930209927"
                    Actualizar_RfcBcoSat()
                Case 5
                    strCveBcoSat = "002"
                    strRfcBco = "BNM840515VB1"
                    Actualizar_RfcBcoSat()
                Case 6
                    strCveBcoSat = "014"
                    strRfcBco = "BSM970519DU8"
                    Actualizar_RfcBcoSat()
                Case 7
                    strCveBcoSat = "012"
                    strRfcBco = "BBA830831LJ2"
                    Actualizar_RfcBcoSat()
                Case 8
                    strCveBcoSat = "021"
                    strRfcBco = "HMI950125KG8"
                    Actualizar_RfcBcoSat()
                Case 9
                    strCveBcoSat = "044"
                    strRfcBco = "SIN9412025I4"
                    Actualizar_RfcBcoSat()
            End Select
        Next intI
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

    End Sub
    Private Sub Actualizar_RfcBcoSat()
        Try
            ' Matches the row by bank key and replaces only its RFC column. A key with no row
            ' updates nothing and raises no error.
            strVersion = "UPDATE OpeSatBan SET OpeSatBan_Rfc = " & PreparaStr(strRfcBco) & " WHERE OpeSatBan_Cve = " & PreparaStr(strCveBcoSat)
            ' The UpdateCommand assigned to dapBco is never executed. The statement actually runs
            ' through Actualiza_BDOpe2 from strVersion.
            dapBco.UpdateCommand = New SqlCommand(strVersion, cnnBDOpe)
            ' strDatos receives a copy of the statement, but Actualiza_BDOpe2 reads only
            ' strVersion.
            strDatos = strVersion
            Actualiza_BDOpe2()
        Catch ex As Exception
            MessageBox.Show("Error al modificar bancos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapBco.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strVersion on a connection it opens and closes itself. bolError reports the outcome,
    ''' true on any failure, because the exception is not rethrown.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdVersion = New SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()

            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Same as Actualiza_BDOpe but expects cnnBDOpe to be open already and leaves it open. This
    ''' lets callers such as the bank loop run many statements on one connection.
    ''' </summary>
    Private Sub Actualiza_BDOpe2()
        Try
            cmdVersion = New SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()

            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the folio number from column ordinal 18 of the first row of OpeFol into intFol. bolFol
    ''' is true only when that read succeeds.
    ''' </summary>
    Private Sub Leer_Folio()

        bolFol = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strVersion = "SELECT * FROM OpeFol "

            cmdOpe = New SqlCommand(strVersion, cnnBDOpe)
            dapOpe.SelectCommand = New SqlCommand(strVersion, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        ' GetInt32 throws if the column is NULL or not an Int32, which sets intFol
                        ' to 0. If the table has no rows, intFol is left unchanged and bolFol
                        ' stays False.
                        intFol = darOpe.GetInt32(18)
                        bolFol = True
                    Catch ex As Exception
                        intFol = 0
                        bolFol = False
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            ' Cleanup runs even when opening or reading failed. cmdOpe and darOpe are checked for
            ' Nothing because the failure may come before they are assigned.
            If cmdOpe IsNot Nothing Then cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Normalizes mCli in place by turning punctuation into spaces and then deleting every space.
    ''' For example, "ABC-010101.X1" becomes "ABC010101X1". Letters and digits are kept as they are.
    ''' </summary>
    Private Sub Eliminar_CaracteresRfc()
        Try
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
            mCli = Replace(mCli, "'", " ")
            mCli = Replace(mCli, "\", " ")
            mCli = Replace(mCli, "/", " ")
            mCli = Replace(mCli, ":", " ")
            mCli = Replace(mCli, "*", " ")
            mCli = Replace(mCli, "?", " ")
            mCli = Replace(mCli, "<", " ")
            mCli = Replace(mCli, ">", " ")
            mCli = Replace(mCli, "|", " ")
            mCli = Replace(mCli, """", " ")
            mCli = Replace(mCli, "  ", " ")
            ' Removing every single space also joins words, so a value with spaces between its
            ' parts comes out as one continuous string.
            mCli = Replace(mCli, " ", "")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Clicking the logo asks for confirmation about changing dollar prices, then for an access
    ''' key. Only when the key equals My.Settings.ClaveAccesoPrecios is the price form shown.
    ''' </summary>
    Private Sub PicLogo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Beep()
        Respuesta = MessageBox.Show("Para uso exclusivo de Zentara." _
                                       & Chr(13) & "Modificar precios en dólares." _
                                       & Chr(13) & Chr(13) _
                                       & "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Respuesta = vbYes Then
            strPsw = InputBox("Para uso exclusivo de Zentara...", "Clave de acceso...")
            ' The comparison is an exact, case-sensitive string match. Cancelling the InputBox
            ' returns an empty string, which fails unless the stored setting is also empty.
            If strPsw <> My.Settings.ClaveAccesoPrecios Then
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim frmFAC As New frmFac_AltPrecios
            ' ShowDialog blocks until the price form is closed, so it can be disposed right after.
            frmFAC.ShowDialog()
            frmFAC.Dispose()
        End If
    End Sub
End Class
