''' <summary>
''' Rutinas comunes de las altas de catálogos: lectura, alta/modificación y baja de un registro
''' por su clave, con los valores como parámetros (@p0, @p1, ...). Una cadena vacía se graba NULL.
''' </summary>
Module modCatalogos

    ''' <summary>
    ''' Runs the query without opening the connection, since Fill opens and closes it itself. Errors
    ''' are not caught here, so the caller must handle them, as Cat_Leer does.
    ''' </summary>
    Function Cat_Tabla(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim datTab As New DataTable
        Using cnn As New SqlClient.SqlConnection(strCnn), cmd As New SqlClient.SqlCommand(strSql, cnn)
            Cat_Parametros(cmd, valores)
            Using dap As New SqlClient.SqlDataAdapter(cmd)
                dap.Fill(datTab)
            End Using
        End Using
        Return datTab
    End Function

    ''' <summary>
    ''' Any failure shows its message and returns False instead of throwing, so callers only check
    ''' the result.
    ''' </summary>
    Function Cat_Ejecutar(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As Boolean
        Try
            Using cnn As New SqlClient.SqlConnection(strCnn), cmd As New SqlClient.SqlCommand(strSql, cnn)
                Cat_Parametros(cmd, valores)
                cnn.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub Cat_Parametros(ByVal cmd As SqlClient.SqlCommand, ByVal valores() As Object)
        For intP As Integer = 0 To valores.Length - 1
            Dim objValor As Object = valores(intP)
            If objValor Is Nothing OrElse (TypeOf objValor Is String AndAlso CStr(objValor).Trim = "") Then
                objValor = DBNull.Value
            ElseIf TypeOf objValor Is String Then
                objValor = CStr(objValor).Trim
            End If
            cmd.Parameters.AddWithValue("@p" & intP, objValor)
        Next
    End Sub

    ''' <summary>Lee el registro de la clave y pasa sus columnas a los controles; False si no existe.</summary>
    Function Cat_Leer(ByVal strCnn As String, ByVal strTabla As String, ByVal strColCve As String, ByVal strCve As String,
                      ByVal strCols() As String, ByVal ctlCampos() As Control) As Boolean
        Dim datTab As DataTable = Nothing
        Try
            ' Only the key is a parameter, while table and column names go into the SQL text as
            ' given. The row's columns come back in strCols order, matched by position to
            ' ctlCampos.
            datTab = Cat_Tabla(strCnn, "SELECT " & String.Join(", ", strCols) & " FROM " & strTabla & " WHERE " & strColCve & " = @p0", strCve)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' A failed query leaves datTab as Nothing, so every control is cleared and False is
        ' returned.
        Dim bolExiste As Boolean = datTab IsNot Nothing AndAlso datTab.Rows.Count > 0
        For intI As Integer = 0 To ctlCampos.Length - 1
            Dim cmbLista As ComboBox = TryCast(ctlCampos(intI), ComboBox)
            If cmbLista IsNot Nothing Then
                ' Una lista guarda la posición elegida
                cmbLista.SelectedIndex = -1
                ' The position is applied only when it is numeric and below the item count.
                ' Otherwise the list stays unselected.
                If bolExiste AndAlso IsNumeric(datTab.Rows(0)(intI)) AndAlso Val(datTab.Rows(0)(intI)) < cmbLista.Items.Count Then cmbLista.SelectedIndex = CInt(datTab.Rows(0)(intI))
            ElseIf bolExiste AndAlso Not IsDBNull(datTab.Rows(0)(intI)) Then
                ctlCampos(intI).Text = datTab.Rows(0)(intI).ToString.Trim
            Else
                ctlCampos(intI).Text = ""
            End If
        Next
        Return bolExiste
    End Function

    ''' <summary>UPDATE si el registro existe, INSERT si no; los valores son los textos de los controles (de una lista, su posición).</summary>
    Function Cat_Grabar(ByVal strCnn As String, ByVal strTabla As String, ByVal strColCve As String, ByVal strCve As String,
                        ByVal strCols() As String, ByVal ctlCampos() As Control, ByVal bolExiste As Boolean) As Boolean
        ' The key always takes @p0, so column i is bound to @p(i+1).
        Dim valores As New List(Of Object) From {strCve}
        Dim strSet As New List(Of String)
        For intI As Integer = 0 To strCols.Length - 1
            Dim cmbLista As ComboBox = TryCast(ctlCampos(intI), ComboBox)
            If cmbLista Is Nothing Then
                valores.Add(ctlCampos(intI).Text)
            ElseIf cmbLista.SelectedIndex >= 0 Then
                valores.Add(cmbLista.SelectedIndex)
            Else
                valores.Add(Nothing)
            End If
            ' For example, columns {"Nom", "Ciu"} give "Nom = @p1, Ciu = @p2", and the update
            ' matches the key through @p0.
            strSet.Add(strCols(intI) & " = @p" & (intI + 1))
        Next
        ' bolExiste is taken as given, normally the result of an earlier Cat_Leer.
        If bolExiste Then
            Return Cat_Ejecutar(strCnn, "UPDATE " & strTabla & " SET " & String.Join(", ", strSet) & " WHERE " & strColCve & " = @p0", valores.ToArray)
        End If
        Dim strPrm As New List(Of String)
        ' The loop runs to Length inclusive, giving one name more than the columns to cover the
        ' key. For example, two columns give @p0, @p1 and @p2.
        For intI As Integer = 0 To strCols.Length
            strPrm.Add("@p" & intI)
        Next
        Return Cat_Ejecutar(strCnn, "INSERT INTO " & strTabla & " (" & strColCve & ", " & String.Join(", ", strCols) & ") VALUES (" & String.Join(", ", strPrm) & ")", valores.ToArray)
    End Function

    Function Cat_Borrar(ByVal strCnn As String, ByVal strTabla As String, ByVal strColCve As String, ByVal strCve As String) As Boolean
        ' The key is compared as a string parameter, so all rows with that key are deleted.
        Return Cat_Ejecutar(strCnn, "DELETE FROM " & strTabla & " WHERE " & strColCve & " = @p0", strCve)
    End Function

    ''' <summary>Marca con el ErrorProvider el primer control vacío; False si alguno lo está.</summary>
    Function Cat_Requeridos(ByVal errProv As ErrorProvider, ByVal ParamArray ctlCampos() As Control) As Boolean
        Dim bolOk As Boolean = True
        For Each ctl As Control In ctlCampos
            ' Only the first empty control gets the error and a beep. Every later control has its
            ' error cleared, even when it is empty too.
            If bolOk AndAlso ctl.Text.Trim = "" Then
                Beep()
                errProv.SetError(ctl, "Este campo requiere información")
                bolOk = False
            Else
                errProv.SetError(ctl, "")
            End If
        Next
        Return bolOk
    End Function

End Module
