' Checks which clients lack an e-mail address, writes them to a fixed-width CSV report and opens
' it in a text editor, and also reads company parameters and the accounting accounts of a product
' from SQL Server. Validar_Emails drives the check: it loads clients with Leer_Clientes, sizes the
' progress bar through Parametros_ProgressBar, and for each client without e-mail calls
' Crear_ArchivoEmail, which writes to file number 2 that Validar_Emails opened and later closes.
' Methods pass data through shared form fields rather than parameters, e.g. strCtaContab goes into
' Leer_CtaContab and strDesc comes back out. Valida_Asignacion_CtaInsumo builds a product key,
' calls Leer_InsCnt, and that in turn calls Leer_CtaContab once for each account.
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

#End Region

#Region "Declaraciones"
#End Region


#Region "Funciones Empleado"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Funciones para verificar el correo electronico 
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Private Sub Validar_Emails()
        ' Button2 (No) is the default, so pressing Enter cancels the whole check.
        Respuesta = MessageBox.Show("Desea revisar el correo electrónico de todos los clientes ?" & Chr(13) & Chr(13) & "ESTE PROCESO VERIFICA:" & Chr(13) & "Que el cliente tenga asignado un correo electrónico." & Chr(13) & "Confirmar...", "Validar Información...", MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2)
        If Respuesta = vbYes Then
            Call Leer_Clientes()
            ' With no clients loaded nothing else runs and no report file is created.
            If davCli.Count > 0 Then
                ' intMax becomes the progress bar maximum, one step per client.
                intMax = davCli.Count

                'Mandar parámetros a la barra de progreso

                Call Parametros_ProgressBar()
                strArch = "C:\SierraDocs\Varios\ResultadoMail.csv"
                Try
                    ' Deletes the previous report; any error, such as the file not existing on a
                    ' first run, is swallowed so the run continues.
                    Kill(strArch)
                Catch ex As Exception

                End Try
                ' File number 2 is also written by Crear_ArchivoEmail, so it must stay open until
                ' FileClose after the loop; Output mode starts the file empty.
                FileOpen(2, strArch, OpenMode.Output)
                bolResp = False
                ' intErr counts clients without e-mail and decides whether the report is shown at
                ' the end.
                intErr = 0
                For intDv = 0 To davCli.Count - 1
                    If bolResp Then Exit For
                    PBar1.PerformStep()
                    Try
                        ' Rows are taken from table tblCli of dasCli by the same index that runs
                        ' over davCli's count.
                        dr1 = dasCli.Tables("tblCli").Rows(intDv)
                        Try
                            ' Each column is read in its own Try, so a missing or null value
                            ' becomes an empty string instead of skipping the client.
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
                        Try
                            strEmail = dr1.Item("aEma")
                        Catch ex As Exception
                            strEmail = ""
                        End Try
                        bolErr = False
                        strMsg = ""
                        ' Only an empty address counts as an error; the address format is not
                        ' checked.
                        If Len(strEmail) = 0 Then bolErr = True
                        If bolErr Then
                            intErr += 1
                            ' Crear_ArchivoEmail uses the strClave and mCliNom values just read
                            ' for this row.
                            Call Crear_ArchivoEmail()
                        End If
                    Catch ex As Exception
                        ' A failure on one row shows its message and the loop goes on with the
                        ' next client.
                        MessageBox.Show(ex.Message.ToString)
                    End Try
                Next
                FileClose(2)
                PBar1.Visible = False
                If intErr > 0 Then
                    ' Dir returns an empty string when the file does not exist.
                    If Dir(strArch) = "" Then
                        MessageBox.Show("No existe el reporte.." & strArch, "Facturación", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' For example, 3 clients without e-mail out of 120 gives "Se detectaron 3 de
                    ' 120".
                    MessageBox.Show("Archivo creado en: " & strArch & vbCr & "Se detectaron " & intErr.ToString & " de " & davCli.Count.ToString & ", registros sin e-mail." & Chr(13) & "No tienen correo electrónico.", "Información...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ChDir(strDirTxt)
                    Try
                        proLoc = New Process
                        ' The editor path is built from strPF and strDirSie, and the report path
                        ' is passed as its argument.
                        proLoc.StartInfo.FileName = strPF & strDirSie & "\Facturación\notepad.exe"
                        proLoc.StartInfo.Arguments = strArch
                        proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        proLoc.Start()
                        ' WaitForExit blocks the form until the editor is closed.
                        proLoc.WaitForExit()
                        proLoc.Close()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds one fixed-width report line from the shared fields strClave and mCliNom. For example,
    ''' key "12" and name "ANA" give three spaces, "12, ", "ANA" padded to 60 characters, ", " and
    ''' the closing text.
    ''' </summary>
    Private Sub Crear_ArchivoEmail()
        strLinea = ""
        ' Cutting the name to 60 keeps the padding count in StrDup from going negative.
        If Len(mCliNom.Trim) > 60 Then
            mCliNom = Mid(mCliNom, 1, 60)
        End If
        Try
            ' A key longer than 5 characters gives StrDup a negative count; the error is shown and
            ' strLinea stays empty, so a blank line is written.
            strLinea = StrDup(5 - Len(strClave.Trim), " ") & strClave.Trim & ", "
            strLinea = strLinea & mCliNom.Trim & StrDup(60 - Len(mCliNom.Trim), " ") & ", "
            strLinea = strLinea & "Sin correo electrónico."
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Try
            ' Print writes without a line end; PrintLine(2) below ends the record.
            Print(2, strLinea)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        PrintLine(2)
        Exit Sub
    End Sub


    ''' <summary>
    ''' Loads the parameter row with key "0001" from OpePrm into module fields, using the OpePrm
    ''' enumeration for column positions. Each column defaults to an empty string on its own; if no
    ''' row is found the fields keep their earlier values.
    ''' </summary>
    Private Sub Leer_ParametrosEmp()
        Try
            bolExisteRegistro = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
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
                        modCp = darOpe.GetString(OpePrm.Cod_Pos).Trim
                    Catch ex As Exception
                        modCp = ""
                    End Try
                    Try
                        ' modCodPos reads the same Cod_Pos column as modCp, so both always hold
                        ' the same value.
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
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Inserts a record into OpeEnv holding an 8-digit yyyyMMdd date, "0", the client key from
    ''' txtCli, the name from lblCli, the address, the subject and the message. VALUES is
    ''' positional, so the order must match the table's columns. The SQL goes to Actualiza_datos
    ''' through strDatos.
    ''' </summary>
    Private Sub Grabar_Mail()
        strFechaG = Format(Today.Date, "yyyyMMdd").ToString
        ' mFec and mAsuEmi are joined with no separator between them.
        strAsunto = mFac & " " & mFec & mAsuEmi
        strCompras = "INSERT INTO OpeEnv VALUES (" & PreparaStr(strFechaG) & "," & PreparaStr("0") & "," & PreparaStr(txtCli.Text.Trim) & "," & PreparaStr(lblCli.Text.Trim) & "," & PreparaStr(strEmail1.Trim) & "," & PreparaStr(strAsunto) & "," & PreparaStr(strMensaje) & ")"
        dapCompras.InsertCommand = New SqlClient.SqlCommand(strCompras, cnnBDOpe)
        strDatos = strCompras
        Call Actualiza_datos()
    End Sub

    ''' <summary>
    ''' A range from 0 to intMax with step 1 means one PerformStep per client fills the bar at the
    ''' last one.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Minimum = 0    'Longitud mínima 
        PBar1.Maximum = intMax      'Longitud máxima
        PBar1.Value = 0    'Posición inicial
        PBar1.Step = 1          'Incremento
    End Sub

#End Region

#Region "Funciones Puestos"

    ''' <summary>
    ''' Clears its outputs, then reads the OpeIns row for strInsCnt. Column 1 is taken as the name
    ''' and columns 41 and 42 as the purchase and sales account keys. Each account's description is
    ''' looked up through Leer_CtaContab.
    ''' </summary>
    Private Sub Leer_InsCnt()
        Try
            bolExisteIns = False
            strNomIns = ""
            strCtaCntCom = ""
            strNomCtaCntCom = ""
            strCtaCntVta = ""
            strNomCtaCntVta = ""
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strInsCnt)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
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
                    strCtaContab = strCtaCntCom
                    ' Leer_CtaContab uses the separate connection cnnBDCnt, so the open reader on
                    ' cnnBDOpe is not disturbed.
                    Leer_CtaContab()
                    ' If the account is not found, strDesc is empty because Leer_CtaContab clears
                    ' it first.
                    strNomCtaCntCom = strDesc
                    Try
                        strCtaCntVta = darIns.GetString(42).Trim
                    Catch ex As Exception
                        strCtaCntVta = ""
                    End Try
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
    ''' Input is strCtaContab; outputs are strDesc (column 1 of CntCat) and bolExisteCnt, which is
    ''' true only when a row was read.
    ''' </summary>
    Private Sub Leer_CtaContab()
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    ' This read is not wrapped in its own Try, so a null description goes to the
                    ' outer handler and strDesc stays empty.
                    strDesc = darCuenta.GetString(1).Trim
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
    ''' Returns False only when the purchase account is empty; the sales account is not checked.
    ''' </summary>
    Private Function Valida_Asignacion_CtaInsumo() As Boolean
        bolBan = False
        ' The key is the two texts concatenated, e.g. "A" and "0012" give "A0012".
        strInsCnt = txtTipIns.Text + txtIns.Text
        strClaveIns = strInsCnt
        Call Leer_InsCnt()
        ' The value is also empty when no row was found or the read failed, since Leer_InsCnt
        ' clears it first.
        If Len(strCtaCntCom) = 0 Then
            MessageBox.Show("El insumo " & strClaveIns & " " & strNomIns & Chr(13) & "No tiene asiganda cuenta contable de compras." & Chr(13) & _
            "No se puede crear la aplicación contable.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

#End Region



End Class
