' Handles the transport, origin/destination and merchandise sections of the waybill form.
' Grabar_Generales keeps the permit data in the single Cp_Ge row with id 1, and Buscar_Insumo_Bd
' reads one Cp_Me record as a tab-joined string. The save button checks the transport fields, then
' calls Grabar_Generales, Grabar_Transporte_Bd and the trailer saves in that order. The combo and
' checkbox handlers turn the labels of fields that become required red. The key handlers limit
' text boxes to digits and start the section saves on Enter or Down.
Imports System.Data.SqlClient

Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form


#Region "Seccion de transportistas"

    ''' <summary>
    ''' Upserts the permit data into the Cp_Ge row with id 1. It returns True after the batch runs,
    ''' whether it inserted or updated, and False after showing the message of any exception.
    ''' </summary>
    Public Function Grabar_Generales() As Boolean
        Dim strSQL As String
        Dim intResult As Integer = 0
        Dim numeropersct As String
        Dim permiso_sct As String
        Dim permiso_sctdes As String
        Grabar_Generales = False
        Try
            ' The batch checks for and updates only the row with id 1, and the INSERT supplies no
            ' id. Its SELECT returns 1 after an insert and 0 after an update, which ExecuteScalar
            ' hands back.
            strSQL =
         "IF NOT EXISTS ( SELECT id FROM Cp_Ge WHERE id = 1 ) 
		    BEGIN 
			    INSERT INTO Cp_Ge ( numpermsct_tr, permsct_tr, permsctdes_tr ) 
	            VALUES ( @numpermsct_tr, @permsct_tr, @permsctdes_tr ); 
	        SELECT 1; 
	END ELSE 
		    BEGIN 
			    UPDATE Cp_Ge SET numpermsct_tr = @numpermsct_tr, permsct_tr = @permsct_tr, permsctdes_tr = @permsctdes_tr
                        WHERE id = 1; 
			    SELECT 0; 
		    END "

            ' Each value comes from the form-level string when that is non-empty; otherwise the
            ' trimmed text box is used, so an empty text box stores an empty string.
            If String.IsNullOrEmpty(numpersct) Then numeropersct = txtNumPerSct_Tr.Text.Trim() Else numeropersct = numpersct
            If String.IsNullOrEmpty(permsct) Then permiso_sct = txtPerSct_Tr.Text.Trim() Else permiso_sct = permsct
            If String.IsNullOrEmpty(permsctdes) Then permiso_sctdes = txtPerSctDes_Tr.Text.Trim() Else permiso_sctdes = permsctdes
            Using cnn As New SqlConnection(modstrcnnBDOpe)
                Using cmd As New SqlCommand
                    With cmd
                        .Connection = cnn
                        .CommandType = CommandType.Text
                        .CommandText = strSQL
                        ' The parameters are NVarChar with no size given, so each length comes
                        ' from the value assigned.
                        .Parameters.Add("@numpermsct_tr", SqlDbType.NVarChar).Value = numeropersct
                        .Parameters.Add("@permsct_tr", SqlDbType.NVarChar).Value = permiso_sct
                        .Parameters.Add("@permsctdes_tr", SqlDbType.NVarChar).Value = permiso_sctdes
                    End With

                    cnn.Open()
                    ' The scalar 0 or 1 from the batch is converted implicitly to Integer.
                    intResult = cmd.ExecuteScalar
                    cmd.Parameters.Clear()
                    ' Both branches are empty, so the result does not change the return value.
                    If intResult = 0 Then
                        'actualizo
                    Else
                        'inserte nuevo registro
                    End If
                    Grabar_Generales = True
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Grabar_Generales = False
        End Try
    End Function
    ''' <summary>
    ''' Funcion para buscar un registro en bd y obtener sus valores
    ''' </summary>
    Public Function Buscar_Insumo_Bd(ByVal clave_me As String) As String
        Dim strSQL As String
        Dim dt As New DataTable
        Dim row As String = Nothing
        Try
            ' The fields come back in this column order, so a caller splitting on tabs finds
            ' clave_me at index 0 and monedades_me at index 17, eighteen fields in all.
            strSQL =
        "SELECT [clave_me]
      ,[tipoins_me]
      ,[ins_me]
      ,[insdes_me]
      ,[bienestrans_me]
      ,[bienestransdes_me]
      ,[descripcion_me]
      ,[claveunidad_me]
      ,[claveunidaddes_me]
      ,[dimensiones_me]
      ,[matpel_me]
      ,[materialpeligroso_me]
      ,[cvematerialpeligroso_me]
      ,[cvematerialpeligrosodes_me]
      ,[embalaje_me]
      ,[embalajedes_me]
      ,[moneda_me]
      ,[monedades_me]
  FROM Cp_Me" _
     & " WHERE clave_me = @clave_me"
            Using cnn As New SqlConnection(modstrcnnBDOpe)
                Using cmd As New SqlCommand(strSQL, cnn)
                    With cmd
                        .CommandType = CommandType.Text
                        .Parameters.Add("@clave_me", SqlDbType.NVarChar).Value = clave_me
                        Using da As New SqlDataAdapter(cmd)
                            da.Fill(dt)
                        End Using
                    End With
                End Using
            End Using
            For Each dr As DataRow In dt.Rows
                ' If several rows match, only the last one is returned. DBNull fields become empty
                ' strings. The fields are joined by tabs, so a comma inside a description stays in it.
                row = String.Join(vbTab, Array.ConvertAll(dr.ItemArray, Function(item) item.ToString()))
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return row
    End Function

    ''' <summary>
    ''' Index 1 marks the five dependent labels red. Any other index, including -1 with nothing
    ''' selected, restores the normal text colour.
    ''' </summary>
    Private Sub cmbMatPel_Me_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMatPel_Me.SelectedIndexChanged

        If cmbMatPel_Me.SelectedIndex = 1 Then
            'si es 0 no
            '   si es 1 si para condicionar los label
            Label39.ForeColor = Color.Red
            Label37.ForeColor = Color.Red
            Label49.ForeColor = Color.Red

            Label14.ForeColor = Color.Red
            Label13.ForeColor = Color.Red
        Else
            Label39.ForeColor = SystemColors.ControlText
            Label37.ForeColor = SystemColors.ControlText
            Label49.ForeColor = SystemColors.ControlText

            Label14.ForeColor = SystemColors.ControlText
            Label13.ForeColor = SystemColors.ControlText
        End If

    End Sub
    Private Sub ChkRemolq_Tr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkRemolq_Tr.CheckedChanged
        ' Converting the CheckState enum to String gives its number, so the field holds "0" when
        ' unchecked and "1" when checked.
        mChkRemolq_Tr = CType(ChkRemolq_Tr.CheckState, String)
        If ChkRemolq_Tr.Checked = True Then
            Label80.ForeColor = Color.Red
            Label79.ForeColor = Color.Red

            Label36.ForeColor = Color.Red
            Label38.ForeColor = Color.Red
        Else
            Label80.ForeColor = SystemColors.ControlText
            Label79.ForeColor = SystemColors.ControlText

            Label36.ForeColor = SystemColors.ControlText
            Label38.ForeColor = SystemColors.ControlText
        End If
        ' Both trailer field sets, first and second, are enabled or disabled together with the
        ' checkbox.
        txtSubTip_Tr.Enabled = Me.ChkRemolq_Tr.Checked
        txtPlaRem_Tr.Enabled = Me.ChkRemolq_Tr.Checked
        txtPlaRemDes_Tr.Enabled = Me.ChkRemolq_Tr.Checked

        txtSubTip2_Tr.Enabled = Me.ChkRemolq_Tr.Checked
        txtPlaRem2_Tr.Enabled = Me.ChkRemolq_Tr.Checked
        txtPlaRemDes2_Tr.Enabled = Me.ChkRemolq_Tr.Checked
    End Sub

    Private Sub btnCan_tr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCan_tr.Click
        Inicializa_Tr()
        ' Cancelling the transport section also disables the merchandise save and delete buttons.
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False
    End Sub
    Private Sub btnGra_tr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGra_tr.Click
        ' Any empty required transport field ends the save silently, with no message. Or evaluates
        ' every test, which is harmless here.
        If String.IsNullOrEmpty(txtDescrp_Tr.Text) Or String.IsNullOrEmpty(txtConVeh_Tr.Text) _
            Or String.IsNullOrEmpty(txtPlaVeh_Tr.Text) Or String.IsNullOrEmpty(txtPesoBrutoVeh_Tr.Text) _
            Or String.IsNullOrEmpty(txtAseRes_Tr.Text) Or String.IsNullOrEmpty(txtPolRes_Tr.Text) Then
            Exit Sub
        End If
        If ChkRemolq_Tr.Checked Then
            ' With the trailer box checked, the first trailer's subtype and plate are required.
            ' The second trailer stays optional.
            If String.IsNullOrEmpty(txtSubTip_Tr.Text) Or String.IsNullOrEmpty(txtPlaRem_Tr.Text) Then
                Exit Sub
            End If
        End If
        ' The return value is ignored, so the transport record is saved even when the permit
        ' upsert failed.
        Grabar_Generales()
        Grabar_Transporte_Bd()
        If ChkRemolq_Tr.Checked Then
            ' Each trailer is saved with its slot number, 1 or 2, only when that slot's plate is
            ' filled.
            If Not String.IsNullOrEmpty(txtPlaRem_Tr.Text) Then Grabar_Remolque_Transporte_Bd(1)
            If Not String.IsNullOrEmpty(txtPlaRem2_Tr.Text) Then Grabar_Remolque_Transporte_Bd(2)
        End If
    End Sub
    Private Sub btnBor_tr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBor_tr.Click
        Try
            ' Deletes every Cp_Tr row whose plate equals the trimmed plate text.
            Using cnn As New SqlConnection(modstrcnnBDOpe), cmd As New SqlCommand("DELETE FROM Cp_Tr WHERE placavm_tr = @placavm_tr", cnn)
                cmd.Parameters.Add("@placavm_tr", SqlDbType.NVarChar).Value = txtPlaVeh_Tr.Text.Trim()
                cnn.Open()
                cmd.ExecuteNonQuery()
            End Using
            ' Runs only when the delete did not throw, so a failed delete leaves the fields for
            ' another try.
            Inicializa_Tr()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region


#Region "Seccion de origenes y Destinos"

    ''' <summary>
    ''' Counts the rows in davCdx1 with aTipUbi_ub = 0 into orCount. For example, two such rows give
    ''' orCount = 2 and fix the location-type combo at index 1; with none it goes back to index 0
    ''' and can be changed.
    ''' </summary>
    Private Sub Contar_Or()
        Try
            ' The sort stays set on davCdx1 after this method returns; the filtered copy below
            ' does not touch that view.
            davCdx1.Sort = "aTipUbi_ub Asc"

            Dim dtc As DataTable
            Dim dt As DataTable = davCdx1.ToTable()
            Dim dvc As New DataView(dt, "aTipUbi_ub = 0", "", DataViewRowState.CurrentRows)
            dtc = dvc.ToTable
            orCount = dtc.Rows.Count
            If dtc.Rows.Count > 0 Then
                cmbTipUbi_Ub.SelectedIndex = 1
                cmbTipUbi_Ub.Enabled = False
            Else
                cmbTipUbi_Ub.SelectedIndex = 0
                cmbTipUbi_Ub.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub txtDisRec_Ub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisRec_Ub.KeyDown
        ' Enter or Down saves the location, needing only a non-empty identifier.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtIdeUbi_Ub.Text) > 0 Then
                Grabar_Ub()
            End If
        End If
    End Sub
    Private Sub txtDisRec_Ub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDisRec_Ub.KeyPress
        ' Enter, Tab and Escape are swallowed so they add no character. Digits and control keys
        ' such as Backspace pass, and everything else is blocked.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPesKgm_Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPesKgm_Me.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Enter moves focus to the quantity box only once a weight is typed. The filter below
            ' blocks '.', so "12.5" can't be entered and weights are whole numbers.
            If Len(txtPesKgm_Me.Text) > 0 Then
                txtCanTra_Me.Focus()
            End If
        End If
    End Sub

    Private Sub txtPesKgm_Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPesKgm_Me.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCanTra_Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCanTra_Me.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The quantity is saved only when the quantity, origin id and destination id are all
            ' filled in.
            If Len(txtCanTra_Me.Text) > 0 And Len(txtIdOri_Me.Text) > 0 And Len(txtIdDes_Me.Text) > 0 Then
                Grabar_Cantidad_Tr()
            End If
        End If
    End Sub

    Private Sub txtCanTra_Me_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCanTra_Me.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtIdeUbi_Ub_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdeUbi_Ub.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The text must be exactly "OR". Any other value, or a different case, skips the save
            ' even with an identifier present.
            If Len(txtIdeUbi_Ub.Text) > 0 And TxtTipUbi_ubi.Text = "OR" Then
                Grabar_Ub()
            End If
        End If
    End Sub

    Private Sub txtIdeUbi_Ub_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdeUbi_Ub.KeyPress
        ' Same filter as the other numeric boxes: only digits and control characters reach the
        ' identifier.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub


#End Region


#Region "Seccion de mercancias"

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Grabar_Mer runs only when both the item and its type box are filled in.
            If Len(txtIns.Text) > 0 And Len(txtTipIns.Text) > 0 Then Grabar_Mer()
        End If
    End Sub

    Private Sub txtIns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIns.KeyPress
        ' Item keys are limited to digits by the same key filter.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

#End Region


End Class
