' Drives the main billing form's menus and a few startup helpers. Most menu handlers set shared
' module-level values (report number, type, status flags), open a dialog modally, dispose it, and
' reset the flags. The helpers read and write small text files in a SierraDocs folder on the drive
' of the current directory: a list of company legal-form suffixes, a user file holding code, date
' and name, and a duplicate-invoice log that is moved to a backup when it grows too large. Two
' routines use a shared connection and command against the receivables database and report the
' outcome in bolError instead of raising exceptions. Several helpers pass data through shared
' fields such as strLinea, strVersion and file number 1, so the order of calls matters.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Pkcs
Imports System.Math

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the first column of the first row of CxcVersion into strVectorCxc. The field is first
    ''' preset to 100 "0" characters, so callers still get a string of that length when the table is
    ''' empty or the query fails. bolError is False only when a row was actually read.
    ''' </summary>
    Private Sub Leer_TablaVersionCxc()
        Try
            strVectorCxc = StrDup(100, "0")
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            strVersion = "SELECT * FROM CxcVersion"
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDCxc)
            darVersion = cmdVersion.ExecuteReader
            ' An empty table and a failed query end the same way: bolError True and strVectorCxc
            ' left at the preset string.
            If darVersion.HasRows = True Then
                If darVersion.Read = True Then
                    bolError = False
                    strVectorCxc = darVersion.GetString(0).Trim
                End If
            Else

                bolError = True
            End If
        Catch ex As Exception
            bolError = True
        Finally
            ' The connection is closed and disposed on every path. For that reason both database
            ' routines assign the connection string again before opening it.
            cmdVersion.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Executes whatever statement strVersion holds as a non-query against the receivables
    ''' database, so the caller must place the statement in strVersion first. The command put on
    ''' dapVersion.InsertCommand is never executed; only cmdVersion is run.
    ''' </summary>
    Private Sub Actualiza_BDCxc()
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDCxc)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDCxc)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
        Finally
            ' The data adapter is disposed together with the command and connection, whether
            ' execution succeeded or not.
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub

    Private Sub PicFacEle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicFacEle.Click

    End Sub

    ''' <summary>
    ''' Derives strNomEmpXml from strNombreEmpresa. The name is uppercased, periods and commas are
    ''' removed, one trailing space is ensured, and then at most one legal-form suffix listed in
    ''' SocMerc.txt is stripped. strNomEmpA keeps the unstripped copy so the loop can detect the
    ''' first removal.
    ''' </summary>
    Private Sub Asignar_NomEmpXml()

        ' strNombreEmpresa itself is uppercased in place, so later readers of that shared field
        ' also see the uppercase form.
        strNombreEmpresa = strNombreEmpresa.ToUpper
        strNomEmpXml = Replace(strNombreEmpresa, ".", "")
        strNomEmpXml = Replace(strNomEmpXml, ",", "")
        ' The trailing space lets a suffix at the very end match the space-padded patterns built
        ' below. Example: "Comercial Norte, S.A. de C.V." becomes "COMERCIAL NORTE SA DE CV ".
        If strNomEmpXml.EndsWith(" ") = False Then
            strNomEmpXml = strNomEmpXml + " "
        End If
        Try
            strNomEmpA = strNomEmpXml

        Catch ex As Exception
            strNomEmpA = ""
        End Try
        Dim Strvector As List(Of String) = New List(Of String)

        ' The path uses the first two characters of the current directory, which on a drive-letter
        ' path is the drive and colon, for example "C:\SierraDocs\SocMerc.txt".
        If Not File.Exists(Mid$(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt") Then
            ' Without the suffix file, the result is only the uppercased name without periods and
            ' commas, trimmed.
            strNomEmpXml = strNomEmpXml.Trim
            Exit Sub
        End If
        Dim valores() As String = File.ReadAllLines(Mid$(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt")

        Strvector.AddRange(valores)

        ' The loop stops after the first change, so the order set by comparar decides which suffix
        ' is removed. For "COMERCIAL NORTE SA DE CV ", trying " SA DE CV " first gives "COMERCIAL
        ' NORTE". Trying " SA " first gives "COMERCIAL NORTE DE CV".
        Strvector.Sort(AddressOf comparar)

        Dim f_vector As String
        For Each f_vector In Strvector
            ' Each entry is padded with exactly one space on each side, so it matches only whole
            ' words. For example, " SA " does not match inside "SAS" or "SASA".
            strLinea = f_vector.ToUpper.TrimEnd
            If strLinea.EndsWith(" ") = False Then
                strLinea = strLinea & " "
            End If
            If strLinea.StartsWith(" ") = False Then
                strLinea = " " & strLinea
            End If
            Dim int1 As Integer
            ' LastIndexOf targets the occurrence nearest the end, where the legal form sits,
            ' rather than an earlier appearance of the same words.
            int1 = strNomEmpXml.LastIndexOf(strLinea)
            If int1 <> -1 Then
                ' The matched text is replaced by a single space so the words on either side stay
                ' apart. TrimEnd then drops trailing blanks, so "COMERCIAL NORTE SA DE CV "
                ' becomes "COMERCIAL NORTE".
                strNomEmpXml = strNomEmpXml.Remove(int1, strLinea.Length).Insert(int1, " ").TrimEnd

            End If
            ' After any removal the trimmed name no longer equals strNomEmpA, which always ends in
            ' a space, so the loop exits. If no entry matches, strNomEmpXml keeps its trailing
            ' space, unlike the no-file branch, which trims it.
            If strNomEmpXml <> strNomEmpA Then
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the default suffix list to SocMerc.txt through file number 1, one entry per line,
    ''' replacing any existing content. Each entry starts with a space. File order does not decide
    ''' matching, because Asignar_NomEmpXml re-sorts the list with comparar.
    ''' </summary>
    Private Sub Crear_SocMerc()

        ' File number 1 is shared with Asignar_Linea. It must be open before the first
        ' Asignar_Linea call and is closed only after the last one.
        FileOpen(1, Mid$(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt", OpenMode.Output)
        strLinea = " S EN C POR A"
        Asignar_Linea()
        strLinea = " SA DE CV"
        Asignar_Linea()
        strLinea = " SC DE RL DE CV"
        Asignar_Linea()
        strLinea = " SC DE RL"
        Asignar_Linea()
        strLinea = " S EN NC"
        Asignar_Linea()
        strLinea = " SAPI DE CV"
        Asignar_Linea()
        strLinea = " S EN CS"
        Asignar_Linea()
        strLinea = " S DE RL DE CV"
        Asignar_Linea()
        strLinea = " S DE RL"
        Asignar_Linea()
        strLinea = " S EN C"
        Asignar_Linea()
        strLinea = " SAS"
        Asignar_Linea()
        strLinea = " SAPI"
        Asignar_Linea()
        strLinea = " SA"
        Asignar_Linea()
        strLinea = " SCL"
        Asignar_Linea()
        strLinea = " SC"
        Asignar_Linea()
        strLinea = " AC"
        Asignar_Linea()

        FileClose(1)
    End Sub

    ''' <summary>
    ''' Prints strLinea to file number 1 and then ends the line with PrintLine. A failure in Print
    ''' is shown in a message box. PrintLine sits outside the Try, so a failure there reaches the
    ''' caller.
    ''' </summary>
    Private Sub Asignar_Linea()
        Try
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)
    End Sub

    ''' <summary>
    ''' Moves the duplicate-invoice log to a backup once it exceeds intMaxTam megabytes. The log is
    ''' deleted only after the copy is confirmed to exist. Errors from the copy or the delete are
    ''' swallowed, so the log stays in place when either step fails.
    ''' </summary>
    Private Sub Verifica_FactDup()

        strArch1 = Mid$(CurDir(), 1, 2) & "\SierraDocs\FactDup.log"
        strArch2 = Mid$(CurDir(), 1, 2) & "\SierraDocs\FactDup.Bak"
        If System.IO.File.Exists(strArch1) Then

            Dim infoReader As System.IO.FileInfo
            infoReader = New System.IO.FileInfo(strArch1)

            ' The size in megabytes is computed only above 1 MB; anything up to exactly 1,048,576
            ' bytes counts as 0. Example: 3,670,016 bytes is 3584 KB, giving 3.5. With intMaxTam
            ' at 3 that file is rotated.
            If infoReader.Length / 1024 > 1024 Then


                decTamArch = Round((infoReader.Length / 1024) / 1024, 2)
            Else

                decTamArch = 0
            End If

            If decTamArch > intMaxTam Then
                Try
                    FileCopy(strArch1, strArch2)
                    ' Checking for the backup before Kill ensures the log is deleted only when a
                    ' copy was actually made.
                    If System.IO.File.Exists(strArch2) Then
                        Try
                            Kill(strArch1)
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is attached to DoubleClick. It clears modClaveIns and copies
    ''' davCdx into mdavCdx0 before opening the carta porte dialog, so the dialog sees those values.
    ''' </summary>
    Private Sub picNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNet.DoubleClick
        modClaveIns = ""
        mdavCdx0 = davCdx

        Dim objfrm As frmFac_AltaCartaPorte
        objfrm = New frmFac_AltaCartaPorte
        objfrm.ShowDialog()
        objfrm.Dispose()

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached elsewhere with AddHandler.
    ''' It lists the database names, each paired with the SQL Server instance in modSvrSql.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MessageBox.Show(modstrBDOpe & "  -  " & modSvrSql & vbCr & vbCr & modstrBDCxc & "  -  " & modSvrSql & vbCr & vbCr & _
                       modstrBDCnt & "  -  " & modSvrSql & vbCr & vbCr & modstrBDCxc & "  -  " & modSvrSql, "Conexiones. BD e Instancia")

    End Sub

    ''' <summary>
    ''' Reads User.dat in the layout Actualiza_Usr writes: four characters of user code, ten
    ''' characters of date, then the name. intUsr ends as 1 only when the file was read and its date
    ''' equals today. If the file cannot be opened, intUsr stays 0 from the reset at the top.
    ''' </summary>
    Private Sub Verifica_Usr()
        intUsr = 0
        Try
            strLinea = Mid$(CurDir(), 1, 2) & "\SierraDocs\User.dat"
            objStreamReader = New StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine
            objStreamReader.Close()
            Try
                modClaveUsuarioAcceso = Mid$(strLinea2, 1, 4)
            Catch ex As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso

            Try
                ' Converting the ten-character slice to a Date throws when the text is not a valid
                ' date. The fallback of yesterday then forces intUsr to 0 at the end. The fixed
                ' slice assumes the culture's short date is ten characters long, as dd/MM/yyyy is.
                datFecUsr = Mid$(strLinea2, 5, 10)
            Catch ex As Exception
                datFecUsr = Today.AddDays(-1)
            End Try

            Try
                modNombreUsuarioAcceso = Mid$(strLinea2, 15)
            Catch ex As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso
            intUsr = 1
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If

        End Try
        ' A file written on any earlier day yields intUsr 0 even when every field parsed.
        If datFecUsr <> Now.Date Then
            intUsr = 0
        End If
    End Sub

    ''' <summary>
    ''' Overwrites User.dat (append False) with code, today's short date and name concatenated
    ''' without separators. Verifica_Usr splits the line by position, so modClaveUsuario must be
    ''' exactly four characters or the date and name slices shift. The code comes from
    ''' modClaveUsuario, while the name comes from modNombreUsuarioAcceso.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid$(CurDir(), 1, 2) & "\SierraDocs\User.dat", False)
            strLinea = modClaveUsuario & Now.ToShortDateString & modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch ex As Exception
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
            End If

        End Try
    End Sub

    Private Sub AltFacturarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltFacturarToolStripMenuItem.Click
        Registrar_Facturas()
    End Sub

    ''' <summary>
    ''' Character 74 of modVecFac sets mStaFac (0 when "1", otherwise 1). Character 70 chooses the
    ''' retail billing form when "1" and the standard form otherwise. Mid returns an empty string
    ''' past the end of a short vector, so a short vector gives mStaFac 1 and the standard form.
    ''' </summary>
    Private Sub Registrar_Facturas()
        Cursor.Current = Cursors.WaitCursor

        If Mid(modVecFac, 74, 1) = "1" Then
            mStaFac = 0
        Else
            mStaFac = 1
        End If

        If Mid(modVecFac, 70, 1) = "1" Then


            Dim objfrm As frmFac_FacturarRetail
            objfrm = New frmFac_FacturarRetail
            objfrm.ShowDialog()
            objfrm.Dispose()

        Else
            Dim objfrm As frmFac_Facturar
            objfrm = New frmFac_Facturar
            objfrm.ShowDialog()
            objfrm.Dispose()

        End If
        ' Runs after either billing form closes, whichever was shown.
        Conexion_a_Contabilidad()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PeríodoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PeríodoToolStripMenuItem1.Click
        Exhibir_Periodo()
    End Sub

    Private Sub CalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculadoraToolStripMenuItem.Click
        ' The calculator path is built from strPF and strDirSie. Any start failure, such as a
        ' missing executable, is reported in an error message box.
        strPathCalc = strPF & strDirSie & "\Inventarios\Calc.exe"
        Try
            Process.Start(strPathCalc)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, _
                             MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Sets modManualSis and modPathMan, then calls claManUsu.Proc_ManualUsuario. Both fields must
    ''' be set before that call. Any exception from it is ignored.
    ''' </summary>
    Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modManualSis = "Man_Facturacion.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Manuales/Software/Operacion/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as the operations manual, with a different file name and folder.
    ''' </summary>
    Private Sub ManualDeactualizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeactualizacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modManualSis = "Act_Facturacion.pdf"
        modPathMan = "/SierraDocumentacion/Sierra/Actualizaciones/Operacion/"
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Exceptions while showing the about dialog are ignored, and the cursor is restored in every
    ''' case.
    ''' </summary>
    Private Sub ACercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACercaDeToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Try

            Dim objfrm As frmFac_AcercaDe
            objfrm = New frmFac_AcercaDe
            objfrm.ShowDialog()
            objfrm.Dispose()
        Catch ex As Exception

        End Try
        Cursor.Current = Cursors.Default


    End Sub

    ''' <summary>
    ''' This menu item and the Alt shortcut item both lead to Registrar_Facturas, so they behave
    ''' identically.
    ''' </summary>
    Private Sub FacturarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FacturarToolStripMenuItem.Click
        Registrar_Facturas()

    End Sub

    ''' <summary>
    ''' Unlike the other Alta dialogs, closing the budget dialog is followed by Leer_Parametros, so
    ''' parameters are reloaded after the dialog closes.
    ''' </summary>
    Private Sub AltPresupuestarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltPresupuestarToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        Dim objfrm As frmFac_Presupuesto
        objfrm = New frmFac_Presupuesto
        objfrm.ShowDialog()
        objfrm.Dispose()
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each Alta entry follows the same pattern: wait cursor, modal dialog, dispose, default
    ''' cursor. The dialog blocks until closed, so Dispose runs only afterwards.
    ''' </summary>
    Private Sub AltInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltInsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaInsMp
        objfrm = New frmFac_AltaInsMp
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltClientesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaClientes
        objfrm = New frmFac_AltaClientes
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltAgentesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltAgentesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaAgente
        objfrm = New frmFac_AltaAgente
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltAlmacenesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltAlmacenesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaAmacen
        objfrm = New frmFac_AltaAmacen
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltCiudadesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltCiudadesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaCiudades
        objfrm = New frmFac_AltaCiudades
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltTablasDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltTablasDeIvaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaIva
        objfrm = New frmFac_AltaIva
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltGruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaGrupos
        objfrm = New frmFac_AltaGrupos
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' modAc is set after the form is constructed but before ShowDialog, so the form's Load event,
    ''' which runs during ShowDialog, sees 0.
    ''' </summary>
    Private Sub AltSeleccionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltSeleccionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaSel2
        objfrm = New frmFac_AltaSel2
        modAc = 0
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltAgrupacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltAgrupacionesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_AltaAgrupaciones
        objfrm = New frmFac_AltaAgrupaciones
        objfrm.ShowDialog()
        objfrm.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Report entries set modStaRep to 1 only while their dialog is open and back to 0 after it
    ''' closes. Here modTip 4 and modRep 3 are also set for the inputs form to read.
    ''' </summary>
    Private Sub RepInsumosToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepInsumosToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaInsumos
        objfrm = New frmFac_ConsultaInsumos
        modStaRep = 1
        modTip = 4
        modRep = 3
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepClientesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepClientesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaClientes
        objfrm = New frmFac_ConsultaClientes
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepAgentesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAgentesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultarAgentes
        objfrm = New frmFac_ConsultarAgentes
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepAlmacenesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAlmacenesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaAlmacen

        objfrm = New frmFac_ConsultaAlmacen
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepCiudadesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepCiudadesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaCiudades
        objfrm = New frmFac_ConsultaCiudades
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepTablasDeIvaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepTablasDeIvaToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultarIvas
        objfrm = New frmFac_ConsultarIvas
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepGruposToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepGruposToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaGrupos
        objfrm = New frmFac_ConsultaGrupos
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepSeleccionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepSeleccionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultaSelecciones
        objfrm = New frmFac_ConsultaSelecciones
        modStaRep = 1
        modAc = 0
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This entry also clears modBan before opening the groupings report.
    ''' </summary>
    Private Sub RepAgrupacionesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAgrupacionesToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultarAgrupaciones
        objfrm = New frmFac_ConsultarAgrupaciones
        modStaRep = 1
        modBan = 0
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every invoice report opens frmFac_ConsultarFacturas with mRecEle and modTip at 0 and differs
    ''' only in modRep. Per handler: importe 6, fecha 12, cliente 8, insumo 13, agente 39, documento
    ''' 14, grupo 22, clasificación 23, tipo de IVA 38.
    ''' </summary>
    Private Sub RepPorImporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorImporteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 6
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepPorFechaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorFechaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 12
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub RepPorClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorClienteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 8
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepPorInsumoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorInsumoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 13
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepPorAgenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorAgenteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 39
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepPorDocumentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepPorDocumentoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 14
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only the group and classification reports also clear mRep before opening the form.
    ''' </summary>
    Private Sub RepConPorGrupoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConPorGrupoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        mRep = 0
        modRep = 22
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepConPorClasificaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConPorClasificaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        mRep = 0
        modRep = 23
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepConPorTipoDeIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConPorTipoDeIvaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim objfrm As frmFac_ConsultarFacturas
        objfrm = New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 38
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The annual per-input report uses its own form with modTip 5 and modRep 29. modStaRep is
    ''' reset after it closes. This handler does not set the cursor back to Default.
    ''' </summary>
    Private Sub RepAnuPorInsumoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnuPorInsumoToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim objfrm As frmFac_ConsultarAnualIns
        objfrm = New frmFac_ConsultarAnualIns
        modTip = 5
        modRep = 29
        modStaRep = 1
        objfrm.ShowDialog()
        objfrm.Dispose()
        modStaRep = 0
    End Sub

End Class
