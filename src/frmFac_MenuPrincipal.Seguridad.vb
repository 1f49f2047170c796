' Partial code of the main menu form that closes the session, sets menu permissions, checks the PC
' license and reads and writes the security and operations databases. Closing the form shows a
' close-session dialog, may delete a saved user file, logs the exit and then shows a final dialog.
' The data helpers share module-level connection, command and reader fields and the SQL text in
' strDatos; most of them open a connection, run one statement and close it in Finally.
' Leer_Opciones stores a string of flag digits in modOpciones, and Autoriza_botones reads that
' string by position.
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Win32

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mCerSes is read right after the close-session dialog returns. Only the value 1 deletes the
    ''' user file and turns strSiNo to "Si", which is then written into the exit log entry.
    ''' </summary>
    Private Sub frmFac_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmCerrarSesion As New frmFac_CerrarSesion
        frmCerrarSesion.ShowDialog()
        frmCerrarSesion.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        strSiNo = "No"
        If mCerSes = 1 Then
            Try
                ' Mid(CurDir(), 1, 2) keeps the drive, so "C:\Work" gives
                ' "C:\SierraDocs\User.dat". Any exception is swallowed so that a missing file does
                ' not stop the shutdown.
                Kill(Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat")
            Catch excError As Exception
            End Try
            strSiNo = "Si"
        End If

        ' Registra_seguridad takes no arguments, so strTipo and strActividad must be set before it
        ' is called. The exit is logged only when modAccesoAutorizado is set.
        If modAccesoAutorizado Then
            strTipo = "S"
            strActividad = "Salida  -  CS:" + strSiNo
            Call Registra_seguridad()
        End If

        ' The form is hidden first so that only the final dialog remains visible.
        Me.Visible = False
        Call Beep()
        Dim frmFin As New frmFac_Fin
        frmFin.ShowDialog()
        frmFin.Dispose()
    End Sub

    ''' <summary>
    ''' Each menu item is tied to a fixed 1-based position in modOpciones: position 1 drives the
    ''' billing item and position 44 drives the period item. Any character other than "1" disables
    ''' the item, and so does a string too short to reach that position, because Mid$ then returns
    ''' "".
    ''' </summary>
    Private Sub Autoriza_botones()

        If Mid$(modOpciones, 1, 1) = "1" Then
            AltFacturarToolStripMenuItem.Enabled = True
        Else
            AltFacturarToolStripMenuItem.Enabled = False
        End If

        If Mid$(modOpciones, 44, 1) = "1" Then
            ManPeríodoToolStripMenuItem.Enabled = True
        Else
            ManPeríodoToolStripMenuItem.Enabled = False
        End If

    End Sub

    Private Sub mnuAltFac_Click(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub mnuAcercaDe_Click(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Reads the SegAnos row for strClaveAnos and copies its second column (index 1) into
    ''' strVectorAnos and modVectorAnos. A blank key is sent as DBNull, and an equality test with
    ''' NULL matches no row, so it ends in the "No existe" message.
    ''' </summary>
    Private Sub Leer_VectorAnos()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = @Clave"
            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSEG)
            If strClaveAnos.ToString().Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@Clave", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@Clave", strClaveAnos.ToString().Trim)
            End If
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    System.Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
            Else
                System.Windows.Forms.MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If

        Catch excError As Exception
            System.Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            ' Cleanup runs on success and on error. The connection is disposed, and each helper
            ' assigns ConnectionString again before Open.
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever SQL text the caller placed in strDatos against the security database. Errors
    ''' are shown but not rethrown, so the caller cannot tell whether the statement ran.
    ''' </summary>
    Private Sub Actualiza_datos()

        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            System.Windows.Forms.MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Same as Actualiza_datos, but it uses the operations connection and its connection string.
    ''' </summary>
    Private Sub Actualiza_datosOpe()

        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            System.Windows.Forms.MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Does not open or close cnnBDOpe, so the caller must open it first and close it afterward.
    ''' This lets several statements run over one connection. Errors are swallowed without a
    ''' message.
    ''' </summary>
    Private Sub Actualiza_datosOpe2()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Uses its own connection object, cnnBDOpePrm, with the same connection string as the
    ''' operations database.
    ''' </summary>
    Private Sub Actualiza_datosOpePrm()

        Try
            cnnBDOpePrm.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrm.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpePrm)
            cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            System.Windows.Forms.MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpePrm.Close()
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a SQL literal. A blank value becomes unquoted NULL. Otherwise single quotes are
    ''' doubled and the value is trimmed, so " it's " becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Paths are built as modPathImag + "\file", so modPathImag is expected to have no trailing
    ''' backslash.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        modLogoChico = modPathImag + "\Sierra1x.png"
        modLogoGrande = modPathImag + "\Sierra1.png"
        modLogoSolo = modPathImag + "\Sierra6.jpg"
        modLogoSierra = modPathImag + "\Sierra4.jpg"
        modSierraNet = modPathImag + "\SierraNet.png"
    End Sub

    ''' <summary>
    ''' When modCnx is 1 the license counts as present without any check. Otherwise the MAC-based
    ''' license list fills modLicMacAdr slots 1 to 10, and the first slot equal to mLicPc ends the
    ''' search.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then
            Call claLicMacAdr.Licencia_MacAdr()
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next

            ' This is a string comparison, so "6.1" passes and "5.1" does not. The second method
            ' refills the same ten slots, which are compared again.
            If strVerSO >= "6" Then
                Call claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next
            End If
        Else
            bolExisteLicPc = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the user's row: the name comes from column 1 and the flag string from column 2. intOpc
    ''' is the sum of the first intMaxOpc digits, so "1011" with intMaxOpc 4 gives 3. Positions past
    ''' the end of the string add 0, because Val("") is 0.
    ''' </summary>
    Private Sub Leer_Opciones()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @Usuario"
            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSEG)
            If strUsuarioSistema.ToString().Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@Usuario", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@Usuario", strUsuarioSistema.ToString().Trim)
            End If
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    System.Windows.Forms.MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
            Else
                ' With no row, intOpc is zeroed but strNombre is not cleared here.
                intOpc = 0
            End If

        Catch excError As Exception
            System.Windows.Forms.MessageBox.Show(excError.Message.ToString, "Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        Finally
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

        ' Whether a record exists is decided by strNombre. An empty name or an empty flag string
        ' falls back to 100 zeros, which disables every option.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        ' Publishes the flags that Autoriza_botones reads.
        modOpciones = strVectorOpciones

    End Sub


    ''' <summary>
    ''' Val turns "03" into 3, which gives "Marzo". A month outside 1 to 12 leaves modNomMes
    ''' unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()

        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select

    End Sub

    ''' <summary>
    ''' Stores the last day of modMesOpe in modDia. For February the year less 1900 must divide by
    ''' 4: 2024 gives 124 and so 29 days, while 2023 gives 123 and so 28. An invalid month leaves
    ''' modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                If ((Val(modAno) - 1900) Mod 4 = 0) Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select
    End Sub

End Class
