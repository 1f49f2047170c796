''' <summary>
''' Form that shows and changes the exchange rate stored in the OpePrm row with key 0001. On load it
''' reads that rate into the shared modTca and shows it in txtTca with five decimals. Keystrokes in
''' the box are filtered to numeric characters, and Enter or Down reformats the entry. Accepting
''' converts the text and builds an UPDATE with PreparaStr, which Actualiza_datos runs through
''' strDatos. Each database step opens and closes cnnBDOpe itself, so no connection stays open
''' between steps.
''' </summary>
Public Class frmFac_AltaTca
    'BD de Operacion
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim dapOpe As New SqlClient.SqlDataAdapter
    Dim darOpe As SqlClient.SqlDataReader
    Dim cmdOpe As New SqlClient.SqlCommand
    Dim strPrm As String
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' Holds the SQL that Actualiza_datos runs, so it must be set before that call.
    ''' </summary>
    Dim strDatos As String
    Private Sub frmFac_AltaTca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reads the stored rate before the layout is resized, so the box already holds it when the
        ' form appears.
        Leer_Parametros()
        Dim myResizeForm As New claseResizeForm
        'Ajustar a la resolucion de pantalla
        myResizeForm.ResizeForm(Me, mWidht, mHeight)
        CenterToScreen()

        Dim myLogo As New claseLogoSierra
        myLogo.clase_ExhibeLogo()
        ' Errors from the logo and icon are ignored, so the form still opens without them.
        Try
            PicLogo.Image = myLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = myLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Grabar_Tca()
        ' The form closes whether or not the rate was saved.
        Close()
    End Sub

    Private Sub Leer_Parametros()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr("0001")
            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            darOpe = cmdOpe.ExecuteReader
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        ' When the column cannot be read as a decimal, for example when it is
                        ' NULL, the rate falls back to 1.
                        modTca = darOpe.GetDecimal(OpePrm.Tca)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    ' For example, 17.5 is shown as 17.50000.
                    txtTca.Text = Format(modTca, "###0.00000")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            dapOpe.Dispose()
            ' The reader is closed before its connection, and only if the query ran far enough to
            ' create it.
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Sub Grabar_Tca()
        Try
            ' Text that cannot be converted is refused, and the saved rate stays as it was.
            modTca = txtTca.Text
        Catch ex As Exception
            MessageBox.Show("Tipo de cambio inválido", "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' PreparaStr quotes the rate as text, so 17.5 becomes '17.5'.
            strPrm = "UPDATE OpePrm SET OpePrm_Tca = " & PreparaStr(modTca) & " WHERE OpePrm_Cve = " & PreparaStr("0001")

            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            strDatos = strPrm
            Actualiza_datos()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapOpe.Dispose()
        End Try

    End Sub

    Private Sub Actualiza_datos()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        'en la construccion de instrucciones SQLConvierte las cadenas de modo seguro y aceptable para el sql server
        'entre otras cosas, elimina apostrofes sencillos que truenan la cadena sql

        If strValor.Trim = "" Then
            ' Blank or whitespace-only input becomes an unquoted SQL NULL.
            Return "NULL"
        End If

        ' Doubling each apostrophe keeps the literal intact, so O'Neil becomes 'O''Neil'.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    Private Sub txtTca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Or e.KeyCode = Windows.Forms.Keys.Down Then
            Try
                ' Text that cannot be converted is replaced by 1 before it is reformatted.
                modTca = txtTca.Text
            Catch ex As Exception
                modTca = 1
            End Try
            txtTca.Text = Format(modTca, "###0.00000")
            btnAceptar.Focus()
            btnAceptar.Focus()
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            ' Marking these keys handled keeps them out of the text, while KeyDown still sees
            ' Enter.
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = "."c Or e.KeyChar = "-"c Then

        Else
            ' Any key other than a digit, control character, period or minus sign is dropped.
            e.Handled = True
        End If
    End Sub
End Class
