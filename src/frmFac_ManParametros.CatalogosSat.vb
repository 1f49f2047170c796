' Handles the parameters form's client and provider key boxes, its percentage fields, and the
' rebuilding of seven catalogue tables from CSV files in the TxtSat folder. Key boxes accept only
' digits. The provider box looks its key up once the text reaches MaxLength, and the lookup
' dialogs hand their choice back through modClaveCli and modClavePrv. Actualizar_CatalogosSAT
' drops the catalogue tables and recreates each one that is missing, setting intTip before each
' call to Alta_Catalogo. Alta_Catalogo reads the chosen CSV and writes rows through
' Actualiza_datosOpe2, which runs whatever is in strDatos on cnnBDOpe, so that connection must be
' open first.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter, Tab and Escape are swallowed here so they never reach the box. They are control
    ''' characters, so they must be caught before the second test, which lets digits and the
    ''' remaining control keys (such as Backspace) through and rejects everything else.
    ''' </summary>
    Private Sub txtIdeCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdeCli.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The lookup fires only when the text length equals MaxLength, so partial keys are never
    ''' queried. On a miss the box keeps focus with an error icon. On a hit the icon is cleared and
    ''' focus moves to the client box. A database error also leaves bolExistePrv False, so it is
    ''' reported as a missing provider too.
    ''' </summary>
    Private Sub txtIdePrv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdePrv.TextChanged
        If Len(txtIdePrv.Text) = txtIdePrv.MaxLength Then
            Leer_Prv2()
            If bolExistePrv = False Then
                Beep()
                ErrorProv.SetError(txtIdePrv, "No existe el proveedor")
                txtIdePrv.Focus()
                Exit Sub
            End If
            ErrorProv.SetError(txtIdePrv, "")
            txtIdeCli.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Left-pads the key with zeros to five characters, so "42" becomes "00042". Changing Text
    ''' raises TextChanged, which then runs the provider lookup if five equals MaxLength. With more
    ''' than five characters the StrDup count is negative and StrDup raises an error.
    ''' </summary>
    Private Sub txtIdePrv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdePrv.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtIdePrv.Text = StrDup(5 - Len(txtIdePrv.Text), "0") & txtIdePrv.Text
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the client box: Enter, Tab and Escape are swallowed, digits and other control
    ''' keys pass, and everything else is rejected.
    ''' </summary>
    Private Sub txtIdePrv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdePrv.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        If Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The dialog is modal, so modClaveCli already holds its result when ShowDialog returns. An
    ''' empty value means nothing was chosen and focus stays on the client box.
    ''' </summary>
    Private Sub ConsultarClientesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarClientesToolStripMenuItem.Click
        Dim frm As New frmFac_ConsultaClientes
        frm.ShowDialog()
        If modClaveCli = "" Then
            txtIdeCli.Focus()
            Exit Sub
        End If
        txtIdeCli.Text = modClaveCli
        txtIdePrv.Focus()
    End Sub

    ''' <summary>
    ''' Assigning the chosen key to txtIdePrv.Text raises its TextChanged handler, so a key of full
    ''' length is looked up right away before focus moves on.
    ''' </summary>
    Private Sub ConsultarProveedoresToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarProveedoresToolStripMenuItem.Click
        Dim frm As New frmFac_ConsultarProv
        frm.ShowDialog()
        If modClavePrv = "" Then
            txtIdePrv.Focus()
            Exit Sub
        End If
        txtIdePrv.Text = modClavePrv
        txtIdeCli.Focus()
    End Sub

    ''' <summary>
    ''' Sets bolExisteCli to True only when a row with the typed key is read. The flag is reset
    ''' first, so an empty result or any query error leaves it False. The Finally block closes the
    ''' reader and connection and disposes the command and adapter on every path, including the
    ''' early exit.
    ''' </summary>
    Private Sub Leer_Cli2()
        Try
            bolExisteCli = False
            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strCli = "SELECT * FROM OpeCli " & _
                     "WHERE OpeCli_Cve = " & PreparaStr(txtIdeCli.Text)

            cmdCli = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand = New SqlClient.SqlCommand(strCli, cnnBDOpeCli)
            darCli = cmdCli.ExecuteReader
            ' HasRows is a Boolean, and False compares equal to 0 here, so this exits when no row
            ' matched. Finally still runs.
            If darCli.HasRows = 0 Then Exit Sub
            If darCli.Read = True Then bolExisteCli = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCli IsNot Nothing Then cmdCli.Dispose()
            dapCli.Dispose()
            If darCli IsNot Nothing Then darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Provider counterpart of Leer_Cli2, called from txtIdePrv_TextChanged. bolExistePrv ends True
    ''' only when a row with the typed key is read.
    ''' </summary>
    Private Sub Leer_Prv2()
        Try
            bolExistePrv = False
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strPrv = "SELECT * FROM OpePrv " & _
                     "WHERE OpePrv_Cve = " & PreparaStr(txtIdePrv.Text)

            cmdPrv = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            dapPrv.SelectCommand = New SqlClient.SqlCommand(strPrv, cnnBDOpePrv)
            darPrv = cmdPrv.ExecuteReader
            If darPrv.HasRows = 0 Then Exit Sub
            If darPrv.Read = True Then bolExistePrv = True

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdPrv IsNot Nothing Then cmdPrv.Dispose()
            dapPrv.Dispose()
            If darPrv IsNot Nothing Then darPrv.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites the value with four decimals, so "12.5" becomes "12.5000" and ".5" becomes
    ''' "0.5000". Empty or non-numeric text makes CDec fail, and the box is reset to 0.0000.
    ''' </summary>
    Private Sub txtPorDes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorDes.LostFocus
        Try
            txtPorDes.Text = Format(CDec(txtPorDes.Text), "#0.0000")
        Catch ex As Exception
            txtPorDes.Text = Format(0, "#0.0000")
        End Try
    End Sub

    ''' <summary>
    ''' Same normalisation: four decimals, or 0.0000 when the text is not a number.
    ''' </summary>
    Private Sub txtPorRecRes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorRecRes.LostFocus
        Try
            txtPorRecRes.Text = Format(CDec(txtPorRecRes.Text), "#0.0000")
        Catch ex As Exception
            txtPorRecRes.Text = Format(0, "#0.0000")
        End Try
    End Sub

    ''' <summary>
    ''' Same normalisation: four decimals, or 0.0000 when the text is not a number.
    ''' </summary>
    Private Sub txtPorFle_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorFle.LostFocus
        Try
            txtPorFle.Text = Format(CDec(txtPorFle.Text), "#0.0000")
        Catch ex As Exception
            txtPorFle.Text = Format(0, "#0.0000")
        End Try
    End Sub

    ''' <summary>
    ''' Choosing index 1 or 2 clears the IVA check box. Other indexes leave it as it is and do not
    ''' set it again.
    ''' </summary>
    Private Sub cmbTipoFac_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoFac.SelectedIndexChanged
        Select Case cmbTipoFac.SelectedIndex
            Case 1, 2
                chkIva.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' Every DROP goes through Actualiza_datosOpe2, which ignores errors, so a table that does not
    ''' exist does not stop the sequence. A table whose DROP fails keeps its rows and, since it
    ''' still appears in the schema, is neither recreated nor reloaded.
    ''' </summary>
    Private Sub Actualizar_CatalogosSAT()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        strDatos = "DROP TABLE OpeCatEst_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatMun_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatCvePro_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatMatPel_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatCveUni_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatFraAra_c"
        Actualiza_datosOpe2()
        strDatos = "DROP TABLE OpeCatColCp_c"
        Actualiza_datosOpe2()
        cnnBDOpe.Close()
        cmdDatos.Dispose()

        Dim TablaInfo As DataTable
        cnnNvaTab = New SqlConnection
        cnnNvaTab.ConnectionString = modstrcnnBDOpe
        cnnNvaTab.Open()
        ' The column schema is read once, after the drops. Each column of a table gives one row
        ' with its TABLE_NAME, so a Select count of zero means the table does not exist now.
        TablaInfo = cnnNvaTab.GetSchema("Columns")
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatEst_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatEst_c (OpeCatEst_c_Cve char(20), OpeCatEst_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            ' intTip tells Alta_Catalogo which CSV file and which table to use, so it must be set
            ' before each call. Values 1 to 7 follow the order of the tables here.
            intTip = 1
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatMun_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatMun_c (OpeCatMun_c_Cve char(20), OpeCatMun_c_Des1 char(250), OpeCatMun_c_Des2 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 2
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatCvePro_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatCvePro_c (OpeCatCvePro_c_Cve char(20), OpeCatCvePro_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 3
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatMatPel_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatMatPel_c (OpeCatMatPel_c_Cve char(20), OpeCatMatPel_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 4
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatCveUni_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatCveUni_c (OpeCatCveUni_c_Cve char(20), OpeCatCveUni_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 5
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatFraAra_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatFraAra_c (OpeCatFraAra_c_Cve char(20), OpeCatFraAra_c_Des1 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 6
            Alta_Catalogo()
        End If
        cmdNvaTab.Connection = cnnNvaTab
        If TablaInfo.Select("TABLE_NAME = 'OpeCatColCp_c'").Length = 0 Then
            strNvaTab = "CREATE TABLE OpeCatColCp_c (OpeCatColCp_c_Cve char(20), OpeCatColCp_c_Des1 char(250), OpeCatColCp_c_Des2 char(250)) "
            cmdNvaTab.CommandText = strNvaTab
            cmdNvaTab.ExecuteNonQuery()
            intTip = 7
            Alta_Catalogo()
        End If
        cnnNvaTab.Close()
        cnnNvaTab.Dispose()

    End Sub

    ''' <summary>
    ''' Opens cnnBDOpe, because every insert below runs on it through Actualiza_datosOpe2. The file
    ''' is taken from the TxtSat folder beside the running assembly. The first five lines of each
    ''' file are skipped as headers, and rows with an empty key are dropped.
    ''' </summary>
    Private Sub Alta_Catalogo()
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        strArch = System.IO.Path.GetDirectoryName(System.Uri.UnescapeDataString(New System.UriBuilder(System.Reflection.Assembly.GetExecutingAssembly.CodeBase).Path))
        ' strArch gets the file name appended below, so strArch1 keeps the bare folder for
        ' building the c_Colonia_2 and c_Colonia_3 paths.
        strArch1 = System.IO.Path.GetDirectoryName(System.Uri.UnescapeDataString(New System.UriBuilder(System.Reflection.Assembly.GetExecutingAssembly.CodeBase).Path))
        Select Case intTip
            Case 1
                strArch = strArch & "\TxtSat\c_Estaciones.csv"
            Case 2
                strArch = strArch & "\TxtSat\c_Municipio.csv"
            Case 3
                strArch = strArch & "\TxtSat\c_ClaveProdServ.csv"
            Case 4
                strArch = strArch & "\TxtSat\c_MaterialPeligroso.csv"
            Case 5
                strArch = strArch & "\TxtSat\c_ClaveUnidad.csv"
            Case 6
                strArch = strArch & "\TxtSat\c_FraccionArancelaria.csv"
            Case 7
                strArch = strArch & "\TxtSat\c_Colonia_1.csv"
        End Select
        ' If a file is missing or unreadable, the error message is shown. The newly created table then
        ' stays empty or partly filled.
        Try
            ' Uses the Visual Basic file functions with file number 1. The same number is reused
            ' for the extra colonia files, so it must be closed first.
            FileOpen(1, strArch, OpenMode.Input)
            intK = 0
            Do While Not EOF(1)
                strLinea = LineInput(1)
                intK = intK + 1
                If intK <= 5 Then
                Else
                    Dim arrCampos()
                    arrCampos = Split(strLinea, ",")
                    Try
                        ' A line with too few fields raises an index error here. The field then
                        ' becomes empty, and an empty key makes the row skipped.
                        strCve = arrCampos(0).Trim
                    Catch ex As Exception
                        strCve = ""
                    End Try
                    Try
                        strNom = arrCampos(1).Trim
                    Catch ex As Exception
                        strNom = ""
                    End Try
                    If strCve = "" Then
                    Else
                        Select Case intTip
                            Case 1
                                ' Rows whose key starts with "(" are not inserted.
                                If Mid(strCve, 1, 1) = "(" Then
                                Else
                                    strDatos = "INSERT INTO OpeCatEst_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 2
                                Try
                                    strNom2 = arrCampos(2).Trim
                                Catch ex As Exception
                                    strNom2 = ""
                                End Try
                                Try
                                    ' Pads the key to three digits, so "1" becomes "001". A key
                                    ' longer than three gives StrDup a negative count, which
                                    ' raises an error; the key is emptied and the row skipped.
                                    strCve = StrDup(3 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If strCve = "" Then
                                Else
                                    strDatos = "INSERT INTO OpeCatMun_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 3
                                Try
                                    ' Pads to eight digits, so "1010101" becomes "01010101".
                                    ' Longer keys are emptied by the StrDup error and skipped.
                                    strCve = StrDup(8 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If strCve = "" Then
                                Else
                                    strDatos = "INSERT INTO OpeCatCvePro_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 4
                                Try
                                    ' Pads to four digits, so "12" becomes "0012". Keys longer
                                    ' than four are skipped.
                                    strCve = StrDup(4 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If strCve = "" Then
                                Else
                                    strDatos = "INSERT INTO OpeCatMatPel_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 5
                                ' Unit keys are stored unpadded, and only keys of up to three
                                ' characters are kept.
                                If Len(strCve) > 3 Then
                                Else
                                    strDatos = "INSERT INTO OpeCatCveUni_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                    Actualiza_datosOpe2()
                                End If
                            Case 6
                                ' These keys are inserted exactly as read, with no padding or
                                ' length check.
                                strDatos = "INSERT INTO OpeCatFraAra_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & ")"
                                Actualiza_datosOpe2()
                            Case 7
                                Try
                                    strNom2 = arrCampos(2).Trim
                                Catch ex As Exception
                                    strNom2 = ""
                                End Try
                                Try
                                    ' Pads to four digits, so "7" becomes "0007", and stores the
                                    ' third field as the second description. Keys longer than four
                                    ' are skipped.
                                    strCve = StrDup(4 - Len(strCve), "0") & strCve
                                Catch ex As Exception
                                    strCve = ""
                                End Try
                                If strCve = "" Then
                                Else
                                    strDatos = "INSERT INTO OpeCatColCp_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                    Actualiza_datosOpe2()
                                End If
                        End Select
                    End If
                End If
            Loop
            FileClose(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        ' The colonia catalogue spans three files. c_Colonia_1 is loaded above, and c_Colonia_2
        ' and c_Colonia_3 are loaded here with the same header skip and 4-digit padding. Either may
        ' be missing (the colonias can come in c_Colonia_1 alone); it is then skipped silently.
        If intTip = 7 Then
            For intI = 1 To 2
                Select Case intI
                    Case 1
                        strArch = strArch1 & "\TxtSat\c_Colonia_2.csv"
                    Case 2
                        strArch = strArch1 & "\TxtSat\c_Colonia_3.csv"
                End Select
                Try
                    FileOpen(1, strArch, OpenMode.Input)
                    intK = 0
                    Do While Not EOF(1)
                        strLinea = LineInput(1)
                        intK = intK + 1
                        If intK <= 5 Then
                        Else
                            Dim arrCampos()
                            arrCampos = Split(strLinea, ",")
                            Try
                                strCve = arrCampos(0).Trim
                                ' Padding sits in the same Try as the read. A missing first field
                                ' or a key longer than four characters both end with an empty key,
                                ' and the row is skipped.
                                strCve = StrDup(4 - Len(strCve), "0") & strCve
                            Catch ex As Exception
                                strCve = ""
                            End Try
                            Try
                                strNom = arrCampos(1).Trim
                            Catch ex As Exception
                                strNom = ""
                            End Try
                            Try
                                strNom2 = arrCampos(2).Trim
                            Catch ex As Exception
                                strNom2 = ""
                            End Try
                            If strCve = "" Then
                            Else
                                strDatos = "INSERT INTO OpeCatColCp_c VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strNom) & "," & PreparaStr(strNom2) & ")"
                                Actualiza_datosOpe2()
                            End If
                        End If
                    Loop
                    FileClose(1)
                Catch ex As Exception
                End Try
            Next intI
        End If
        ' Closes and disposes the shared connection. The next call sets the connection string
        ' again and reopens it before inserting.
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cmdDatos.Dispose()

    End Sub

    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDOpe, which the caller must already have opened. Any
    ''' error is ignored silently, so a failed DROP or INSERT leaves no trace. The command is
    ''' disposed after each statement.
    ''' </summary>
    Private Sub Actualiza_datosOpe2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

End Class
