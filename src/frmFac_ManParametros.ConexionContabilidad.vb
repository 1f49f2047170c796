' Handles the field-level behaviour of the parameters form. It looks up the warehouse and VAT keys
' in the operations database as the user types, reformats numeric entries when each box loses
' focus, and reports whether the accounting and receivables interfaces can be used. Every lookup
' follows the same pattern: open a form-level connection, run a parameterized SELECT, copy the
' first row into form fields and an existence flag, then close and dispose everything in Finally.
' Handlers read those flags right after the call returns. Several check-box pairs clear each
' other, and the CFDI and interface checks read or write single characters of modVecFac.
Imports System.IO

Partial Public Class frmFac_ManParametros
    Inherits System.Windows.Forms.Form

#Region " Lee Parametros "
#Region " Leer Clase de Almacen "

    ''' <summary>
    ''' Looks up the warehouse key held in modAlmVta. It leaves the warehouse name in strAlmacen and
    ''' the found flag in bolExisteAlm, which txtAlmVta_TextChanged reads as soon as this returns.
    ''' </summary>
    Private Sub Leer_Almacen()
        Try
            ' Lee el almacen (sucursal)
            bolExisteAlm = False
            cnnBDOpeAlm.ConnectionString = modstrcnnBDOpe
            cnnBDOpeAlm.Open()
            strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = @Clave"
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            ' ValorStr turns a blank key into DBNull. A NULL parameter never satisfies the
            ' equality test, so a blank key finds no row.
            cmdAlm.Parameters.AddWithValue("@Clave", ValorStr(modAlmVta))
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpeAlm)
            dapAlm.SelectCommand.Parameters.AddWithValue("@Clave", ValorStr(modAlmVta))
            darAlm = cmdAlm.ExecuteReader()
            If darAlm.HasRows Then
                If darAlm.Read Then
                    Try
                        ' The second column (index 1) holds the name that is shown. If it is NULL
                        ' or not a string, the name falls back to empty, but the warehouse still
                        ' counts as found.
                        strAlmacen = darAlm.GetString(1).Trim
                    Catch epExcepcion As Exception
                        strAlmacen = ""
                    End Try
                    bolExisteAlm = True
                End If
            Else
                strAlmacen = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpeAlm.Close()
            cnnBDOpeAlm.Dispose()
        End Try
    End Sub
#End Region
#Region " Leer Clave de Iva "

    ''' <summary>
    ''' Looks up the VAT key typed in txtTabIva and shows its rate in lblIva. It sets bolExisteIva
    ''' when a row exists.
    ''' </summary>
    Private Sub Leer_Iva()
        Try
            bolExisteIva = False
            cnnBDOpeIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIva.Open()
            strIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdIva = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            cmdIva.Parameters.AddWithValue("@Clave", ValorStr(txtTabIva.Text))
            dapIva.SelectCommand = New SqlClient.SqlCommand(strIva, cnnBDOpeIva)
            dapIva.SelectCommand.Parameters.AddWithValue("@Clave", ValorStr(txtTabIva.Text))
            darIva = cmdIva.ExecuteReader()
            If darIva.HasRows Then
                If darIva.Read Then
                    Try
                        ' The second column is read as a decimal and shown with four decimals, so
                        ' 0.16 becomes "0.1600". If the read fails, the label keeps its previous
                        ' text, yet the key is still marked as existing.
                        decIva = darIva.GetDecimal(1)
                        lblIva.Text = Format(decIva, "###0.0000")
                    Catch epExcepcion As Exception
                    End Try
                    bolExisteIva = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdIva IsNot Nothing Then cmdIva.Dispose()
            dapIva.Dispose()
            If darIva IsNot Nothing Then darIva.Close()
            cnnBDOpeIva.Close()
            cnnBDOpeIva.Dispose()
        End Try
    End Sub
#End Region
#Region " Prepara_Cadena "
    ''' <summary>
    ''' Builds a quoted SQL literal: a blank value becomes the bare word NULL, and each single quote
    ''' is doubled. For example, "ab'c" becomes 'ab''c'. Trimming happens after the quotes are
    ''' doubled.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'").ToString
    End Function

    ''' <summary>
    ''' Returns the trimmed text for use as a command parameter, or DBNull when the text is empty or
    ''' only spaces. For example, "  12 " gives "12" and "   " gives DBNull.
    ''' </summary>
    Private Function ValorStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

#End Region
#Region " Evento Leave de Almacen "

    ''' <summary>
    ''' Runs the lookup only once the text reaches MaxLength, so partial keys never hit the
    ''' database. modAlmVta must be set before Leer_Almacen runs, because the query reads it.
    ''' </summary>
    Private Sub txtAlmVta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlmVta.TextChanged
        If Len(txtAlmVta.Text) = txtAlmVta.MaxLength Then
            modAlmVta = txtAlmVta.Text
            Leer_Almacen()
            lblAlmVta.Text = strAlmacen
            ' A missing key keeps focus in the box with an error marker. A valid key clears the
            ' marker and moves on to the exchange-rate box.
            If Not bolExisteAlm Then
                Beep()
                ErrorProv.SetError(txtAlmVta, "No existe el almacen")
                txtAlmVta.Focus()
            Else
                ErrorProv.SetError(txtAlmVta, "")
                txtTca.Focus()
            End If
        End If
    End Sub
#End Region
#Region " Key Down almacen "
    ''' <summary>
    ''' Enter and Down only move focus. They do not start a lookup, which happens only when the box
    ''' is full.
    ''' </summary>
    Private Sub txtAlmVta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAlmVta.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            txtTca.Focus()
        End If
    End Sub
#End Region
#Region " Turnar "
    Private Sub txtAlmVta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlmVta.KeyPress
        ' Enter, Tab and Escape characters are swallowed so they never reach the text. Any other
        ' character that is neither a digit nor a control key is also rejected, which keeps the
        ' key numeric.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(09) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            ' Revisar si es numero o tecla de control
            If Not Char.IsNumber(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                ' No es numero ni tecla de control, entonces omite
                e.Handled = True
            End If
        End If
    End Sub
#End Region
#Region " tca "
    Private Sub txtTca_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTca.LostFocus
        Try
            ' Any text that does not convert to a decimal falls back to 1. For example, "17.5"
            ' becomes "17.50000" and "abc" becomes "1.00000".
            txtTca.Text = Format(CDec(txtTca.Text), "###0.00000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.00000")
        End Try
    End Sub
#End Region
#Region " Iva "
    Private Sub txtIva0_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIva0.LostFocus
        Try
            ' Non-numeric text falls back to 0, and valid input is shown with two decimals. For
            ' example, "16" becomes "16.00".
            txtIva0.Text = Format(CDec(txtIva0.Text), "#0.00")
        Catch ex As Exception
            txtIva0.Text = Format(0, "#0.00")
        End Try
    End Sub
    ''' <summary>
    ''' Same normalization as txtIva0: two decimals, with 0 for text that is not a number.
    ''' </summary>
    Private Sub txtIva1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIva1.LostFocus
        Try
            txtIva1.Text = Format(CDec(txtIva1.Text), "#0.00")
        Catch ex As Exception
            txtIva1.Text = Format(0, "#0.00")
        End Try
    End Sub
#End Region
#Region " Interes Ordinario "
    Private Sub txtInteres_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInteres.LostFocus
        Try
            ' The value is normalized to four decimals first, so the range check below reads the
            ' formatted text. For example, "150" becomes "150.0000", which exceeds 99.9999, so the
            ' marker is set and focus is returned.
            txtInteres.Text = Format(CDec(txtInteres.Text), "##0.0000")
        Catch ex As Exception
            txtInteres.Text = Format(0, "##0.0000")
        End Try
        If Val(txtInteres.Text) > 99.9999 Then
            Beep()
            ErrorProv.SetError(txtInteres, "No debe ser mayor a 99.9999%")
            txtInteres.Focus()
        Else
            ErrorProv.SetError(txtInteres, "")
        End If
    End Sub

#End Region

#Region " Lee Clave de Iva "
    ''' <summary>
    ''' An empty VAT key defaults to "1" before the lookup, so the query always receives a key.
    ''' </summary>
    Private Sub txtTabIva_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTabIva.LostFocus
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
        Leer_Iva()
    End Sub
#End Region
#Region " Lee Contabilidad "

    ''' <summary>
    ''' Returns an empty string when the accounting connection opens, or the error message when it
    ''' fails. The Finally block closes and disposes the connection on both paths, so it is never
    ''' left open. If it is already open, nothing is tested and an empty string is returned.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Same test as PruebaConexion_BDCnt, applied to the receivables connection string
    ''' modstrcnnBDCxc.
    ''' </summary>
    Public Function PruebaConexion_BDCxc(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCxc.State <> ConnectionState.Open Then
            Try
                cnnBDCxc.ConnectionString = modstrcnnBDCxc
                cnnBDCxc.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCxc.Close()
                cnnBDCxc.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Decides staCnx in three ordered steps. A failed connection disables the interface. A working
    ''' connection is then checked against the audit flags. Finally, the manual switch at position
    ''' 10 of modVecFac overrides both. Only the final value is copied to modStaCnx.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        If PruebaConexion_BDCnt() <> "" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnx = "1"
            ' Si hay conexion con la contabilidad, se checa si esta auditado el mes
            Leer_ParametrosCnt()
            If Mid(modVecAud, modMesOpe, 1) = "1" Then
                lblMsgBD.ForeColor = Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permiten movimientos porque" & Chr(13) & "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' This check runs whatever the connection result was, so a "0" here forces the interface
        ' off even after a successful test.
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnx = "0"
        End If
        ' Guarda el status de la conexion a la base de datos de contabilidad
        modStaCnx = staCnx
    End Sub
    ''' <summary>
    ''' Reads the accounting parameter row for strClaveCnt and stores its third column (index 2) in
    ''' modVecAud. Conexion_a_Contabilidad then indexes that string by month.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = Module1.modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = @Cve"
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            cmdCnt.Parameters.AddWithValue("@Cve", ValorStr(strClaveCnt))
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand.Parameters.AddWithValue("@Cve", ValorStr(strClaveCnt))
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        ' Recupera auditorias
                        Module1.modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
#End Region
#Region " Lee Cuentas Por Cobrar "
    ''' <summary>
    ''' Same order as the accounting check, without the audit step. The connection test sets
    ''' staCnxCxc first, and then the manual switch at position 32 of modVecFac can force it to "0".
    ''' </summary>
    Private Sub Conexion_a_Cxc()
        If PruebaConexion_BDCxc() <> "" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada.  " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Contabilidad Inactivada." & Chr(13) & "Sin conexión a la Base de Datos.")
            staCnxCxc = "0"
        Else
            lblMsgBDCxc.ForeColor = Color.Blue
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Activada.  " & modstrBDCxc & " con conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Activada." & Chr(13) & "Con conexión a la Base de Datos.")
            staCnxCxc = "1"
        End If
        If Mid(modVecFac, 32, 1) = "0" Then
            lblMsgBDCxc.ForeColor = Color.Red
            lblMsgBDCxc.Text = "Interfase a Cuentas por Cobrar Inactivada. m " & modstrBDCxc & " sin conexión."
            ToolTip2.SetToolTip(lblMsgBDCxc, "Interfase a Cuentas por Cobrar Inactivada." & Chr(13) & "La conexión a la Base de Datos está " & Chr(13) & "inactivada en forma manual." & Chr(13) & "Opción en parámetros.")
            staCnxCxc = "0"
        End If
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Builds the report path for the format selected by intFor, and sets an error marker on the
    ''' matching box when the file is missing. For intFor = 1, CFDI takes precedence over electronic
    ''' invoicing. For example, with chkCfdi checked and txtForFac "2", the path ends in
    ''' \cyrCfdi2.rpt. Any other intFor leaves strArchivo as it was.
    ''' </summary>
    Private Function Valida_Formato() As Boolean
        Select Case intFor
            Case 1
                If chkCfdi.Checked Then
                    strArchivo = strPF & strDirSie & strDirRep & "\cyrCfdi" & txtForFac.Text & ".rpt"
                Else
                    If chkFacEle.Checked Then
                        strArchivo = strPF & strDirSie & strDirRep & "\FacEle" & txtForFac.Text & ".rpt"
                    Else
                        strArchivo = strPF & strDirSie & strDirRep & "\Factura" & txtForFac.Text & ".rpt"
                    End If
                End If
            Case 2
                strArchivo = strPF & strDirSie & strDirRep & "\Presupuesto" & txtForPre.Text & ".rpt"
            Case 3
                strArchivo = strPF & strDirSie & strDirRep & "\Nota" & txtForNot.Text & ".rpt"
        End Select
        ' A found file clears the markers on all three format boxes, not only the one checked.
        If File.Exists(strArchivo) Then
            ErrorProv.SetError(txtForFac, "")
            ErrorProv.SetError(txtForPre, "")
            ErrorProv.SetError(txtForNot, "")
        Else
            Beep()
            Select Case intFor
                Case 1
                    ErrorProv.SetError(txtForFac, "No existe la factura")
                Case 2
                    ErrorProv.SetError(txtForPre, "No existe el presupuesto")
                Case 3
                    ErrorProv.SetError(txtForNot, "No existe la nota de venta")
            End Select
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks invoice, quote and sales-note formats in that order, through the shared intFor field.
    ''' It stops at the first missing file, so only that box gets a marker, and it returns True only
    ''' when all three exist.
    ''' </summary>
    Private Function Valida_Formatos() As Boolean
        intFor = 1
        If Valida_Formato() Then
            intFor = 2
            If Valida_Formato() Then
                intFor = 3
                If Valida_Formato() Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' These two handlers make the options mutually exclusive. Unchecking the other box raises its
    ''' handler, which does nothing because it only acts when checked, so no loop occurs.
    ''' </summary>
    Private Sub chkBorPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBorPol.CheckedChanged
        If chkBorPol.Checked Then chkCancPol.Checked = False
    End Sub

    Private Sub chkCancPol_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCancPol.CheckedChanged
        If chkCancPol.Checked Then chkBorPol.Checked = False
    End Sub

    ''' <summary>
    ''' Sets the tooltip on the credit option.
    ''' </summary>
    Private Sub Tool_Tip3()
        ToolTip3.SetToolTip(radCre, "Crédito." & Chr(13) & "Registra la Factura en Cuentas por Cobrar," & _
                                     Chr(13) & "Si está activada la interfase.")
    End Sub

#Region " Grabar Folios =============================="
    ''' <summary>
    ''' Writes the invoice folio in txtFac to the OpeFol row keyed by strClave. The SQL text is
    ''' passed through the shared field strDatos, so it must be assigned before Actualiza_datosFol
    ''' is called.
    ''' </summary>
    Private Sub Grabar_Folios()
        Try
            strFol = "UPDATE OpeFol SET OpeFol_FolFac = @FolFac" & _
                        " WHERE OpeFol_Cve = @Cve"
            dapFol.UpdateCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            strDatos = strFol
            Actualiza_datosFol(New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@FolFac", ValorStr(txtFac.Text)), _
                New SqlClient.SqlParameter("@Cve", ValorStr(strClave))})
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Opens the operations connection, runs the statement in strDatos with the given parameters,
    ''' and always closes and disposes the connection afterwards. Errors are shown in a message box,
    ''' not passed back to the caller.
    ''' </summary>
    Private Sub Actualiza_datosFol(Optional ByVal prmDatos As SqlClient.SqlParameter() = Nothing)
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpeFol)
            If prmDatos IsNot Nothing Then cmdDatos.Parameters.AddRange(prmDatos)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Keeps these two options mutually exclusive, as with the voucher options above.
    ''' </summary>
    Private Sub chkTabApl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTabApl.CheckedChanged
        If chkTabApl.Checked Then chkTabApl3.Checked = False
    End Sub

    Private Sub chkTabApl3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTabApl3.CheckedChanged
        If chkTabApl3.Checked Then chkTabApl.Checked = False
    End Sub


    ''' <summary>
    ''' Demo credentials are filled in only after confirmation and only for provider index 0. Every
    ''' other index, including no selection, exits without changing the fields.
    ''' </summary>
    Private Sub btnDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDemo.Click
        Beep()
        Respuesta = MessageBox.Show("El sistema asignará el usuario y contraseña de demo." & Chr(13) & _
                             "Sustituirá su datos, y se conectará al servidor de pruebas." & Chr(13) & "Confirmar...", "Confirmar!", _
                             MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = MsgBoxResult.Yes Then
            Select Case cmbPac.SelectedIndex
                Case 0 ' Nova
                Case 1 ' SF
                    Exit Sub
                Case 2 ' Conespref
                    Exit Sub
                Case Else
                    Exit Sub
            End Select

            txtUsuPac.Text = "testing@solucionfactible.com"
            txtPswPac.Text = "<PAC_DEMO_PASSWORD>"
            chkDemo.Checked = True
        End If

    End Sub

#Region " Archivo Pfx"
    ''' <summary>
    ''' The chosen file is opened only to confirm that it can be read, and the stream is closed at
    ''' once. Paths longer than 100 characters are rejected and the box is cleared. Otherwise the
    ''' path is kept in mFeRutSel.
    ''' </summary>
    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        opfExplorador.InitialDirectory = Module1.mPathCer & "Pac\"
        opfExplorador.Filter = "key files (*.pfx)|*.pfx"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True

        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If Not (stmRuta Is Nothing) Then
                ' contiene la ruta y el nombre del archivo seleccionado.
                txtUsuPac.Text = opfExplorador.FileName.Trim
                If Len(txtUsuPac.Text.Trim) > 100 Then
                    Beep()
                    MessageBox.Show("La longitud es mayor de 100 caracteres.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtUsuPac.Text = ""
                    stmRuta.Close()
                    Exit Sub
                End If
                mFeRutSel = txtUsuPac.Text
                stmRuta.Close()
            End If
        End If

    End Sub
#End Region
    Private Sub chkCfdi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCfdi.CheckedChanged
        Exhibe_Pac()
    End Sub
    ''' <summary>
    ''' Shows or hides the PAC controls and sets character 64 of modVecFac to "1" or "0" in place.
    ''' Checking CFDI also checks chkFacEle, and that handler in turn unchecks chkCBB.
    ''' </summary>
    Private Sub Exhibe_Pac()
        If chkCfdi.Checked Then
            lblPac.Visible = True
            cmbPac.Visible = True
            txtUsuPac.Visible = True
            txtPswPac.Visible = True
            txtPswPac.MaxLength = 100
            lblUsu.Visible = True
            lblPsw.Visible = True
            chkFacEle.Checked = True
            btnDemo.Visible = True
            chkDemo.Visible = True
            chkNoMsgTim.Visible = True
            Mid(modVecFac, 64, 1) = "1"
        Else
            lblPac.Visible = False
            cmbPac.Visible = False
            txtUsuPac.Visible = False
            txtPswPac.Visible = False
            txtPswPac.MaxLength = 100
            lblUsu.Visible = False
            lblPsw.Visible = False
            btnDemo.Visible = False
            chkDemo.Visible = False
            chkNoMsgTim.Visible = False
            Mid(modVecFac, 64, 1) = "0"
        End If
    End Sub

    ''' <summary>
    ''' Index 1 turns the user box into a read-only file path, filled through btnPath. Indexes 0 and
    ''' 2 restore a typed user number.
    ''' </summary>
    Private Sub cmbPac_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPac.SelectedIndexChanged
        Select Case cmbPac.SelectedIndex
            Case 0 ' Nova
                lblUsu.Text = "Usuario"
                ToolTip1.SetToolTip(lblUsu, "Número de usuario Pac")
                ToolTip1.SetToolTip(txtUsuPac, "Número de usuario Pac")
                txtUsuPac.Enabled = True
                btnPath.Visible = False
            Case 1 ' SF
                lblUsu.Text = "Path Pfx"
                ToolTip1.SetToolTip(lblUsu, "Ruta de archivo Pfx")
                ToolTip1.SetToolTip(txtUsuPac, "Ruta de archivo Pfx")
                txtUsuPac.Enabled = False
                btnPath.Visible = True
            Case 2 ' Conespref
                lblUsu.Text = "Usuario"
                ToolTip1.SetToolTip(lblUsu, "Número de usuario Pac")
                ToolTip1.SetToolTip(txtUsuPac, "Número de usuario Pac")
                txtUsuPac.Enabled = True
                btnPath.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Keeps these two options mutually exclusive.
    ''' </summary>
    Private Sub chkFolVta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFolVta.CheckedChanged
        If chkFolVta.Checked Then chkExhNotVta.Checked = False

    End Sub
    Private Sub chkExhNotVta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExhNotVta.CheckedChanged
        If chkExhNotVta.Checked Then chkFolVta.Checked = False
    End Sub

    ''' <summary>
    ''' Keeps these two options mutually exclusive.
    ''' </summary>
    Private Sub chkHabBotFacCfdi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabBotFacCfdi.CheckedChanged
        If chkHabBotFacCfdi.Checked Then chkHabBotNotVta.Checked = False
    End Sub
    Private Sub chkHabBotNotVta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHabBotNotVta.CheckedChanged
        If chkHabBotNotVta.Checked Then chkHabBotFacCfdi.Checked = False
    End Sub

    ''' <summary>
    ''' Checking this box clears CFDI, electronic invoicing and demo mode. Clearing chkCfdi raises
    ''' its handler, which hides the PAC controls and writes "0" at position 64.
    ''' </summary>
    Private Sub chkCBB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCBB.CheckedChanged
        If chkCBB.Checked Then
            chkCfdi.Checked = False
            chkFacEle.Checked = False
            chkDemo.Checked = False
        End If
    End Sub
    Private Sub chkFacEle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFacEle.CheckedChanged
        If chkFacEle.Checked Then chkCBB.Checked = False
    End Sub

    ''' <summary>
    ''' Non-numeric text falls back to 0, and valid input is shown with six decimals. For example,
    ''' "10" becomes "10.000000".
    ''' </summary>
    Private Sub txtIsrRet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIsrRet.LostFocus
        Try
            txtIsrRet.Text = Format(CDec(txtIsrRet.Text), "#0.000000")
        Catch ex As Exception
            txtIsrRet.Text = Format(0, "#0.000000")
        End Try
    End Sub

    ''' <summary>
    ''' Same six-decimal normalization as txtIsrRet.
    ''' </summary>
    Private Sub txtIvaRet_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIvaRet.LostFocus
        Try
            txtIvaRet.Text = Format(CDec(txtIvaRet.Text), "#0.000000")
        Catch ex As Exception
            txtIvaRet.Text = Format(0, "#0.000000")
        End Try
    End Sub


    ''' <summary>
    ''' Runs the client lookup only when the box is full. The result is judged by bolExisteCli right
    ''' after Leer_Cli2 returns.
    ''' </summary>
    Private Sub txtIdeCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIdeCli.TextChanged
        If Len(txtIdeCli.Text) = txtIdeCli.MaxLength Then
            Leer_Cli2()
            If Not bolExisteCli Then
                Beep()
                ErrorProv.SetError(txtIdeCli, "No existe el cliente")
                txtIdeCli.Focus()
            Else
                ErrorProv.SetError(txtIdeCli, "")
                txtIdePrv.Focus()
            End If
        End If
    End Sub

    Private Sub txtIdeCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdeCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Left-pads the key with zeros to five characters, so "42" becomes "00042". The new
            ' text raises TextChanged, which runs the lookup when the padded length equals
            ' MaxLength.
            txtIdeCli.Text = StrDup(5 - Len(txtIdeCli.Text), "0") & txtIdeCli.Text
        End If

    End Sub

End Class
