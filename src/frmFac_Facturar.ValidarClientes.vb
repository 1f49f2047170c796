' Checks every client row from vwCli and writes the ones with problems to a CSV report, then opens
' it in Notepad. mnuValRfc_Click calls Validar_RfcDv for each row and writes flagged rows through
' Crear_ArchivoTxt to file number 1. Validar_Emails flags rows with an empty aEma and writes them
' through Crear_ArchivoEmail to file number 2. Both load rows with Leer_Clientes and fill shared
' form fields (strClave, mCliNom, strMsg, bolErr) that the writers read, so a writer must run
' right after those fields are set. Other routines read company parameters, read instruction
' accounts with their ledger names, queue an email row in OpeEnv and check an item's purchase
' account.
Imports System.Text
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Security.Cryptography

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    Private Sub mnuValRfc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuValRfc.Click
        ' The default button is Button2 (No), so pressing Enter cancels. The result is compared to
        ' MsgBoxResult.No, which works because it has the same value (7) as DialogResult.No.
        Respuesta = MessageBox.Show("Desea validar la información de todos los clientes ?" _
                                    & vbCr & vbCr _
                                    & "ESTE PROCESO VALIDA:" & vbCr _
                                    & "La estructura del RFC." & vbCr _
                                    & "Que existan los campos: Nombre, Dirección, Rfc," & vbCr _
                                    & "Ciudad, Estado y País." & vbCr _
                                    & "Confirmar...", "Validar Información...", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.No Then Exit Sub

        'LEER TODOS LOS CLIENTES
        Leer_Clientes()

        'Obtener el número de registros
        If davCli.Count <= 0 Then Exit Sub
        ' intMax must be set before Parametros_ProgressBar, which uses it as the bar maximum.
        intMax = davCli.Count

        'Parametros del ProgressBar
        Parametros_ProgressBar()

        'Crear el archivo de salida donde se indiquen los clientes con problemas
        strArch = "C:\SierraDocs\Varios\ResultadoRfc.csv"
        ' Removes the previous report. The error raised when no report exists yet is ignored on
        ' purpose.
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' File number 1 is the one Crear_ArchivoTxt prints to, so it must stay open until
        ' FileClose after the loop.
        FileOpen(1, strArch, OpenMode.Output)


        ' The loop ends before the next row once bolResp is True. intErr counts flagged rows for
        ' the final message.
        bolResp = False
        intErr = 0
        ' Rows are read by index from the table itself. The view is the table's unfiltered
        ' DefaultView, so its Count equals the row count and the order follows ORDER BY aCve.
        For intDv = 0 To davCli.Count - 1
            If bolResp = True Then Exit For
            PBar1.PerformStep()
            Try
                dr1 = dasCli.Tables("tblCli").Rows(intDv)
                Try
                    ' Each column has its own Try because a NULL (DBNull) cannot be converted to
                    ' String. That field becomes "" while the other fields are still read.
                    strClave = dr1("aCve")
                Catch ex As Exception
                    strClave = ""
                End Try
                Try
                    mCliRfc = dr1("aRfc")
                Catch ex As Exception
                    mCliRfc = ""
                End Try
                Try
                    mCliNom = dr1("aNom")
                Catch ex As Exception
                    mCliNom = ""
                End Try
                Try
                    mCliDom = dr1("aDom")
                Catch ex As Exception
                    mCliDom = ""
                End Try
                Try
                    mCliCiu = dr1("aNoc")
                Catch ex As Exception
                    mCliCiu = ""
                End Try
                Try
                    mCliEdo = dr1("aEdo")
                Catch ex As Exception
                    mCliEdo = ""
                End Try
                Try
                    mCliPai = dr1("aPai")
                Catch ex As Exception
                    mCliPai = ""
                End Try
                ' Both flags are cleared before each row, so a message from one client never
                ' carries over to the next.
                bolErr = False : strMsg = ""
                Validar_RfcDv()
                If bolErr = True Then
                    intErr = intErr + 1
                    Crear_ArchivoTxt()
                End If
            Catch ex As Exception
                ' A failure on one row shows its message and the scan continues with the next row.
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next intDv

        'Cerrar archivo
        FileClose(1)

        'Ocultar la barra de progreso
        PBar1.Visible = False

        'Visualizar el archivo destino, en el caso de existir partidas
        If intErr > 0 Then
            ' Dir returns "" when the file does not exist.
            If Dir(strArch) = "" Then
                MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            MessageBox.Show("Archivo creado en: " & strArch & vbCr & _
                            "Se detectaron " & intErr.ToString & " de " & davCli.Count.ToString & ", registros con problemas." & vbCr & _
                            "No se permite facturar.", "No autorizado...", MessageBoxButtons.OK, _
            MessageBoxIcon.Asterisk)

            'Visualizar el archivo
            ChDir(strDirTxt)

            Try
                proLoc = New System.Diagnostics.Process()
                ' Notepad is started from the application's own Facturación folder, built from
                ' strPF and strDirSie, not from the system path. WaitForExit blocks this form
                ' until the user closes the report.
                proLoc.StartInfo.FileName = strPF & strDirSie & "\" & "Facturación\" & "notepad.exe"
                proLoc.StartInfo.Arguments = strArch
                proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proLoc.Start()
                proLoc.WaitForExit()
                proLoc.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Builds one fixed-width line from the shared fields and prints it to file 1. The clave is
    ''' right-aligned in 5 characters, the RFC is padded to 20, the name is padded to 60, and then
    ''' strMsg follows, all separated by ", ". Example: clave "12" and RFC "ABC" give "   12, ABC"
    ''' plus 17 spaces and ", ". A clave longer than 5 or an RFC longer than 20 makes StrDup receive
    ''' a negative count. That raises an error, and the partly built line is still printed.
    ''' </summary>
    Private Sub Crear_ArchivoTxt()
        strLinea = ""
        ' Cuts the name to 60 characters so the padding count below cannot go negative.
        If Len(mCliNom.Trim) > 60 Then mCliNom = Mid(mCliNom, 1, 60)
        Try
            strLinea = StrDup(5 - Len(strClave.Trim), " ") & strClave.Trim & ", "
            strLinea = strLinea & mCliRfc.Trim & StrDup(20 - Len(mCliRfc.Trim), " ") & ", "
            strLinea = strLinea & mCliNom.Trim & StrDup(60 - Len(mCliNom.Trim), " ") & ", "
            strLinea = strLinea & strMsg
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Try
            ' Print writes without a line end. PrintLine runs outside the Try, so every record is
            ' ended even if Print failed.
            Print(1, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(1)
    End Sub
    ''' <summary>
    ''' Loads every client into dasCli/davCli, ordered by clave. On any error it leaves davCli as an
    ''' empty view, so callers stop at their Count check.
    ''' </summary>
    Private Sub Leer_Clientes() 'OK
        'Leer la tabla de operación 
        Try
            'Abrir la conexión
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            'Definir la instrucción de lectura
            strCli = "SELECT * FROM vwCli " & _
                     "ORDER BY aCve"
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dasCli = New DataSet
            ' The table name "tblCli" is the name both scanning loops index into.
            dapCli.Fill(dasCli, "tblCli")
            datCli = dasCli.Tables("tblCli")
            If Not dasCli Is Nothing Then
                davCli = New DataView
                davCli = dasCli.Tables("tblCli").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
            davCli = New DataView(New DataTable)
        Finally
            ' The connection is closed here. The filled table stays usable because datCli and
            ' davCli still reference it.
            dapCli.Dispose()
            dasCli.Dispose()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Does the same scan as mnuValRfc_Click, but its only check is whether aEma is empty. It
    ''' writes the result to ResultadoMail.csv through file number 2.
    ''' </summary>
    Private Sub Validar_Emails()
        Respuesta = MessageBox.Show("Desea revisar el correo electrónico de todos los clientes ?" _
                                    & vbCr & vbCr _
                                    & "ESTE PROCESO VERIFICA:" & vbCr _
                                    & "Que el cliente tenga asignado un correo electrónico." & vbCr _
                                    & "Confirmar...", "Validar Información...", _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Information, _
                                     MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.No Then Exit Sub

        'LEER TODOS LOS CLIENTES
        Leer_Clientes()

        'Obtener el número de registros
        If davCli.Count <= 0 Then Exit Sub
        ' Used as the progress bar maximum, so the bar fills after the last row.
        intMax = davCli.Count

        'Parametros del ProgressBar
        Parametros_ProgressBar()

        'Crear el archivo de salida donde se indiquen los clientes sin correo electrónico
        strArch = "C:\SierraDocs\Varios\ResultadoMail.csv"
        Try
            Kill(strArch)
        Catch ex As Exception
        End Try
        ' File number 2 is separate from the RFC report's number 1. Crear_ArchivoEmail prints to
        ' it.
        FileOpen(2, strArch, OpenMode.Output)


        bolResp = False
        intErr = 0
        For intDv = 0 To davCli.Count - 1
            If bolResp = True Then Exit For
            PBar1.PerformStep()
            Try
                dr1 = dasCli.Tables("tblCli").Rows(intDv)
                Try
                    strClave = dr1("aCve")
                Catch ex As Exception
                    strClave = ""
                End Try
                Try
                    mCliRfc = dr1("aRfc")
                Catch ex As Exception
                    mCliRfc = ""
                End Try
                Try
                    mCliNom = dr1("aNom")
                Catch ex As Exception
                    mCliNom = ""
                End Try
                Try
                    mCliDom = dr1("aDom")
                Catch ex As Exception
                    mCliDom = ""
                End Try
                Try
                    mCliCiu = dr1("aNoc")
                Catch ex As Exception
                    mCliCiu = ""
                End Try
                Try
                    mCliEdo = dr1("aEdo")
                Catch ex As Exception
                    mCliEdo = ""
                End Try
                Try
                    mCliPai = dr1("aPai")
                Catch ex As Exception
                    mCliPai = ""
                End Try
                Try
                    strEmail = dr1("aEma")
                Catch ex As Exception
                    strEmail = ""
                End Try
                bolErr = False : strMsg = ""
                ' A NULL email was already turned into "", so it is flagged too. An address made
                ' only of spaces has a length above zero and is not flagged.
                If Len(strEmail) = 0 Then bolErr = True
                If bolErr = True Then
                    intErr = intErr + 1
                    Crear_ArchivoEmail()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next intDv

        'Cerrar archivo
        FileClose(2)

        'Ocultar la barra de progreso
        PBar1.Visible = False

        'Visualizar el archivo destino, en el caso de existir partidas
        If intErr > 0 Then
            ' Dir returns "" when the file does not exist.
            If Dir(strArch) = "" Then
                MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            MessageBox.Show("Archivo creado en: " & strArch & vbCr & _
                            "Se detectaron " & intErr.ToString & " de " & davCli.Count.ToString & ", registros sin e-mail." & vbCr & _
                            "No tienen correo electrónico.", "Información...", MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation)

            'Visualizar el archivo
            ChDir(strDirTxt)

            Try
                proLoc = New System.Diagnostics.Process()
                ' Blocks until the user closes Notepad.
                proLoc.StartInfo.FileName = strPF & strDirSie & "\" & "Facturación\" & "notepad.exe"
                proLoc.StartInfo.Arguments = strArch
                proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proLoc.Start()
                proLoc.WaitForExit()
                proLoc.Close()
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Writes the same layout as Crear_ArchivoTxt without the RFC column: the clave is
    ''' right-aligned in 5 characters, the name is padded to 60, and the line ends with a fixed "no
    ''' email" text.
    ''' </summary>
    Private Sub Crear_ArchivoEmail()
        strLinea = ""
        If Len(mCliNom.Trim) > 60 Then mCliNom = Mid(mCliNom, 1, 60)
        Try
            strLinea = StrDup(5 - Len(strClave.Trim), " ") & strClave.Trim & ", "
            strLinea = strLinea & mCliNom.Trim & StrDup(60 - Len(mCliNom.Trim), " ") & ", "
            strLinea = strLinea & "Sin correo electrónico."
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Try
            Print(2, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(2)
    End Sub
    ''' <summary>
    ''' Reads parameter record "0001" from OpePrm into the mod* company fields. Column positions
    ''' come from the OpePrm enumeration. Each GetString has its own Try, so a NULL or non-text
    ''' column leaves only that field as "".
    ''' </summary>
    Private Sub Leer_ParametrosEmp() 'ok
        'Leer los parámetros de la empresa
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            'Busca el registro de parámetros
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & _
                      PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        modDom = darOpe.GetString(OpePrm.Dom).Trim
                    Catch ex As Exception
                        modDom = ""
                    End Try
                    Try
                        modCol = darOpe.GetString(OpePrm.Col).Trim
                    Catch ex As Exception
                        modCol = ""
                    End Try
                    Try
                        modCiu = darOpe.GetString(OpePrm.Ciu).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modRfc = darOpe.GetString(OpePrm.Rfc).Trim
                    Catch ex As Exception
                        modRfc = ""
                    End Try
                    Try
                        modNum = darOpe.GetString(OpePrm.Num).Trim
                    Catch ex As Exception
                        modNum = ""
                    End Try
                    Try
                        ' modCp and modCodPos are both read from the same Cod_Pos column.
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    Try
                        modCodPos = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCodPos = ""
                    End Try
                    Try
                        modMun = darOpe.GetString(OpePrm.mun).Trim
                    Catch ex As Exception
                        modMun = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Queues an email by inserting a row into OpeEnv. The VALUES list is positional, so its order
    ''' must match the table's column order: date, "0", client, temporary name, address, subject,
    ''' message.
    ''' </summary>
    Private Sub Grabar_Mail()
        ' "yyyyMMdd" always gives an 8-digit date string, with no separators.
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        strAsunto = mFac & " " & mFec & mAsuEmi
        ' Called before strNomTemp is placed in the insert.
        Asignar_NomTemp()
        strCompras = "INSERT INTO OpeEnv VALUES (" & _
                            PreparaStr(strFechaG) & "," & _
                            PreparaStr("0") & "," & _
                            PreparaStr(txtCli.Text.Trim) & "," & _
                            PreparaStr(strNomTemp) & "," & _
                            PreparaStr(strEmail1.Trim) & "," & _
                            PreparaStr(strAsunto) & "," & _
                            PreparaStr(strMensaje) & ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        ' The statement is passed to Actualiza_datos through strDatos, which runs it.
        strDatos = strCompras : Actualiza_datos()
    End Sub
    ''' <summary>
    ''' Sets the bar to run from 0 to intMax in steps of 1. Each PerformStep in a scan loop advances
    ''' one row; for example, 250 clients need 250 steps to fill it.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        'Parametros del ProgressBar
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub
    ''' <summary>
    ''' Looks up instruction strInsCnt in OpeIns. It reads the name from column 1, the purchase
    ''' account from column 41 and the sales account from column 42, then gets each account's
    ''' description through Leer_CtaContab.
    ''' </summary>
    Private Sub Leer_InsCnt()
        'Leer la tabla de Instrucciones
        Try
            strNomIns = ""
            ' Clearing these first means a missing instruction leaves the purchase account empty.
            ' Valida_Asignacion_CtaInsumo treats that as "no account assigned".
            strCtaCntCom = "" : strCtaCntVta = ""
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & _
                     PreparaStr(strInsCnt)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strNomIns = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strNomIns = ""
                    End Try
                    Try
                        strCtaCntCom = darIns.GetString(41).Trim
                    Catch ex As Exception
                        strCtaCntCom = ""
                    End Try
                    'Leer nombre cta contable
                    strCtaContab = strCtaCntCom
                    ' Leer_CtaContab uses its own connection (cnnBDCnt), so it can run while
                    ' darIns is still open on cnnBDOpe. Its input is strCtaContab and its output
                    ' is strDesc, so strDesc must be copied before the next call overwrites it.
                    Leer_CtaContab()
                    strNomCtaCntCom = strDesc
                    Try
                        strCtaCntVta = darIns.GetString(42).Trim
                    Catch ex As Exception
                        strCtaCntVta = ""
                    End Try
                    'Leer nombre cta contable
                    strCtaContab = strCtaCntVta
                    Leer_CtaContab()
                    strNomCtaCntVta = strDesc
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads a ledger account by strCtaContab from CntCat. It returns the description in strDesc,
    ''' column 14 in strStaUuid, and sets bolExisteCnt to True only when a row was read.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        ' These defaults stay in place when the account is not found: an empty description and
        ' "N".
        strStaUuid = "N"
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & _
                      PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    Try
                        strDesc = darCuenta.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        ' Column 14 is not trimmed, unlike the description.
                        strStaUuid = darCuenta.GetString(14)
                    Catch ex As Exception
                        strStaUuid = "N"
                    End Try
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the item key by joining the type and item text boxes; for example, type "A" and item
    ''' "0015" give "A0015". It then checks that the item has a purchase account.
    ''' </summary>
    Private Function Valida_Asignacion_CtaInsumo() As Boolean
        bolBan = False
        'Leer la cuenta contable de las entradas por compra asignada al insumo
        strInsCnt = txtTipIns.Text & txtIns.Text
        strClaveIns = strInsCnt
        Leer_InsCnt()
        If Len(strCtaCntCom) = 0 Then
            'Mensaje de error y salir
            MessageBox.Show("El insumo " & strClaveIns & " " & strNomIns & vbCr & _
                            "No tiene asiganda cuenta contable de compras." & vbCr & _
                            "No se puede crear la aplicación contable.", _
                            "No autorizado...", _
             MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' bolStaErr is only ever set here, never reset to False, so callers must clear it
            ' before validating.
            bolStaErr = True
            Return False
        End If
        Return True
    End Function
End Class
