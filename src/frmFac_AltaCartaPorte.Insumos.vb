' Supports the goods and location parts of the carrier-letter form. It validates an input item by
' a one-character type plus key and looks it up in OpeIns, fills the goods fields from a picker
' dialog and a tab-separated rule string, lists OpeCaPoMeDm rows in a grid, and fills location
' fields from a saved-location picker. Dialogs and lookups exchange data through shared variables:
' modTip and mTip are set before ShowDialog, and modClaveIns, mCve, mDes and mRowData are read
' after it returns. Each database read sets a connection string, opens the connection, runs one
' query, then closes and disposes its objects in Finally. Description boxes are made visible only
' once they have text.
Imports System.Data.Sql
Imports System.Windows
Imports System.Text
Imports System.Data.OleDb


Partial Public Class frmFac_AltaCartaPorte
    Inherits Form

    ''' <summary>
    ''' Loads every OpeCaPoMeDm row into grdcdx6, with columns renamed by aliases such as aCon, and
    ''' keeps the table's DefaultView in davCdx6 so other code can filter it; Inicializa_Insumo
    ''' clears its RowFilter. Any failure is reported in a message box rather than raised.
    ''' </summary>
    Private Sub Exhibe_grid6()
        Try
            cnnBDCdx6.ConnectionString = modstrcnnBDOpe
            cnnBDCdx6.Open()

            strCdx6 = "SELECT OpeCaPoMeDm_Con AS aCon, " & _
            "OpeCaPoMeDm_InsDm_me AS aInsDm_me, " & _
            "OpeCaPoMeDm_PtrDm_me AS aPtrDm_me, OpeCaPoMeDm_UniPesMer_me AS aUniPesMer_me, " & _
            "OpeCaPoMeDm_PesBruMer_me AS aPesBruMer_me, OpeCaPoMeDm_PesNetMer_me AS aPesNetMer_me, " & _
            "OpeCaPoMeDm_PesTarMer_me AS aPesTarMer_me, OpeCaPoMeDm_NumPieMer_me AS aNumPieMer_me FROM OpeCaPoMeDm"
            dapCdx6 = New SqlClient.SqlDataAdapter(strCdx6, cnnBDCdx6)
            dasCdx6 = New DataSet()
            dapCdx6.Fill(dasCdx6, "tabCdx6")

            If Not dasCdx6 Is Nothing Then
                grdcdx6.DataSource = dasCdx6.Tables("tabCdx6")
                davCdx6 = dasCdx6.Tables("tabCdx6").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx6.Dispose()
            dasCdx6.Dispose()
            cnnBDCdx6.Close()
            cnnBDCdx6.Dispose()
        End Try
        ' The count is read after the Try, from whatever view davCdx6 holds at that point, so it
        ' reflects the freshly bound view only when the fill above succeeded.
        lblReg_me_dm.Text = davCdx6.Count.ToString
    End Sub
    ''' <summary>
    ''' Builds a SQL literal from text. Blank or whitespace-only input gives the bare word NULL;
    ''' otherwise single quotes are doubled and the trimmed value is wrapped in quotes, so " a'b "
    ''' becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' Gives the value for a command parameter. Nothing, empty or whitespace-only text becomes
    ''' DBNull.Value, so the parameter is sent as SQL NULL; anything else is trimmed, so " 1AB " is
    ''' sent as "1AB".
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object
        If strValor Is Nothing OrElse strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function
    ''' <summary>
    ''' The group is enabled only for the exact text "02"; "2" or "02 " leave it disabled, and every
    ''' other edit disables it again.
    ''' </summary>
    Private Sub txtViaEnt_Cp_TextChanged(sender As Object, e As EventArgs) Handles txtViaEnt_Cp.TextChanged
        If txtViaEnt_Cp.Text = "02" Then
            GroupBox10.Enabled = True
        Else
            GroupBox10.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the input-item picker with modTip set to 4 and resets modTip to 1 once it closes; an
    ''' empty modClaveIns afterwards means nothing was picked. A pick resets the four goods sections
    ''' and fills them from the key and shared values. In either case, a stored rule for the key in
    ''' txtTipIns and txtIns can then overwrite the same boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        modTip = 4
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        frm.Dispose()
        modTip = 1
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            Call Inicializa_Me()
            Call Inicializa_MeCt()
            Call Inicializa_MeDm()
            Call Inicializa_MeGi()

            ' Splits the key so the first character is the type and the rest is the item code:
            ' "1ABC" gives type "1" and code "ABC". Setting these boxes raises their TextChanged
            ' handlers. When bLoad is False and the code fills txtIns.MaxLength, Leer_Ins runs and
            ' refreshes lblIns before it is copied two lines down.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            ' Joining the two Mid pieces gives back the same string ("1" & "ABC" = "1ABC"), so
            ' modClaveIns is unchanged.
            modClaveIns = Mid(modClaveIns, 1, 1) & Mid(modClaveIns, 2)
            TxtDesMer_Me.Text = lblIns.Text
            ' mCvePro and mCveUni are read as left in shared state. Leer_DesUni then looks up the
            ' unit key mCveUni and leaves its description, or "", in mDes.
            txtBieTra_Me.Text = mCvePro
            txtCveUni_Me.Text = mCveUni
            Call Leer_DesUni()
            TxtUniMer_Me.Visible = True
            TxtUniMer_Me.Text = mDes

            bolNvoCdx2 = True
            btnGra_Me.Enabled = True

            GroupBox5.Enabled = True
            GroupBox9.Enabled = True
            txtBieTra_Me.Focus()
        End If
        Dim strReglaIns As String
        ' Runs whether or not the picker returned a key, using whatever the two key boxes hold; an
        ' empty result leaves the fields as they are.
        strReglaIns = Buscar_Insumo_Bd(txtTipIns.Text + txtIns.Text)
        ' The rule string holds the 18 selected fields separated by tabs. Field 0 is not read.
        If Not String.IsNullOrEmpty(strReglaIns) Then
            txtTipIns.Text = strReglaIns.Split(vbTab)(1)
            txtIns.Text = strReglaIns.Split(vbTab)(2)
            lblIns.Text = strReglaIns.Split(vbTab)(3)
            txtBieTra_Me.Text = strReglaIns.Split(vbTab)(4)
            txtBieTraDes_Me.Text = strReglaIns.Split(vbTab)(5)
            TxtDesMer_Me.Text = strReglaIns.Split(vbTab)(6)
            txtCveUni_Me.Text = strReglaIns.Split(vbTab)(7)
            TxtUniMer_Me.Text = strReglaIns.Split(vbTab)(8)
            txtDimMer_Me.Text = strReglaIns.Split(vbTab)(9)
            ' Field 10 must be numeric text: CInt("1") gives Checked and "0" Unchecked, while
            ' non-numeric text throws. A change of Checked runs chkMp_CheckedChanged, which may
            ' select item 0 of cmbMatPel_Me; field 11 is assigned afterwards, so the stored text
            ' wins.
            chkMp.CheckState = CInt(strReglaIns.Split(vbTab)(10))
            cmbMatPel_Me.Text = strReglaIns.Split(vbTab)(11)
            txtCveMpe_Me.Text = strReglaIns.Split(vbTab)(12)
            txtCveMpeDes_Me.Text = strReglaIns.Split(vbTab)(13)
            txtEmbMer_me.Text = strReglaIns.Split(vbTab)(14)
            txtEmbMerDes_me.Text = strReglaIns.Split(vbTab)(15)
            txtMonMer_Me.Text = strReglaIns.Split(vbTab)(16)
            txtMonMerDes_Me.Text = strReglaIns.Split(vbTab)(17)
        End If
        ' These checks only show description boxes that now have text. None is hidden here, so a
        ' box that was already visible stays visible even when empty.
        If Not String.IsNullOrEmpty(txtBieTraDes_Me.Text) Then
            txtBieTraDes_Me.Visible = True
        End If
        If Not String.IsNullOrEmpty(TxtUniMer_Me.Text) Then
            TxtUniMer_Me.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtCveMpeDes_Me.Text) Then
            txtCveMpeDes_Me.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtEmbMerDes_me.Text) Then
            txtEmbMerDes_me.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtMonMerDes_Me.Text) Then
            txtMonMerDes_Me.Visible = True
        End If
        ' An origin or destination list with exactly one entry is selected automatically; with
        ' none or several, the selection is left alone.
        If cmbIdOri.Items.Count = 1 Then
            cmbIdOri.SelectedIndex = 0
        End If
        If cmbIdDes.Items.Count = 1 Then
            cmbIdDes.SelectedIndex = 0
        End If
        ' Focus moves to txtPesKgm_Me only when a rule was found; otherwise it stays where the
        ' branch above put it.
        If Not String.IsNullOrEmpty(strReglaIns) Then
            txtPesKgm_Me.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Checks the type only when bLoad is False and the text length equals MaxLength. Val reads
    ''' leading digits and returns 0 when there are none, so text with no leading digit falls in the
    ''' same case as "0". Types 0, 1 and 3 clear the error and move focus to txtIns; any other value
    ''' beeps, flags the box and keeps focus there.
    ''' </summary>
    Private Sub txtTipIns_TextChanged(sender As Object, e As EventArgs) Handles txtTipIns.TextChanged
        If Not bLoad Then
            If Len(txtTipIns.Text) <> txtTipIns.MaxLength Then Exit Sub
            Select Case Val(txtTipIns.Text)
                Case 0, 1, 3
                    ErrorProv.SetError(txtTipIns, "")
                    txtIns.Focus()
                Case Else
                    Beep()
                    ErrorProv.SetError(txtTipIns, "Tipo de insumo inválido")
                    txtTipIns.Focus()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Once the code box reaches MaxLength, the key is the type plus the code ("1" and "ABC" give
    ''' "1ABC"), and Leer_Ins looks it up through strClaveIns; a miss beeps and flags txtIns. A
    ''' shorter entry just keeps focus in the box. The found branch rebuilds modClaveIns from its
    ''' own two pieces, leaving it unchanged, and does not clear an earlier error on txtIns.
    ''' </summary>
    Private Sub txtIns_TextChanged(sender As Object, e As EventArgs) Handles txtIns.TextChanged
        If Not bLoad Then
            If Len(txtIns.Text) = txtIns.MaxLength Then
                strClaveIns = txtTipIns.Text & txtIns.Text
                Call Leer_Ins()
                If bolExisteIns = True Then
                    modClaveIns = Mid(modClaveIns, 1, 1) + Mid(modClaveIns, 2)
                Else
                    Beep()
                    ErrorProv.SetError(txtIns, "El insumo no existe")
                    txtIns.Focus()
                End If
            Else
                txtIns.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears the key boxes and the item name, disables GroupBox5 and GroupBox9, resets the grids
    ''' and removes any row filter from davCdx6. davCdx6 must already hold a view, as Exhibe_grid6
    ''' assigns. Clearing txtTipIns and txtIns raises their TextChanged handlers, but with empty
    ''' text neither reaches a lookup.
    ''' </summary>
    Private Sub Inicializa_Insumo()
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        GroupBox5.Enabled = False
        GroupBox9.Enabled = False

        Inicializa_Grids()
        davCdx6.RowFilter = ""
        txtIns.Focus()
    End Sub
    ''' <summary>
    ''' Looks up strClaveIns in OpeIns and copies columns into shared fields by ordinal position, so
    ''' the table's column order matters: column 1 is the name, 4 goes to decPco, 14 to strTiv, 45
    ''' to 47 to decCms1 to decCms3, and 48 to 52 to the strings that follow. Each read has its own
    ''' Try, so a NULL or mistyped column takes a default instead of ending the read: "" for
    ''' strings, "1" for strTiv, and Nothing, which is 0 for a Decimal.
    ''' </summary>
    Private Sub Leer_Ins()
        strNomIns = ""
        strCveSat = ""
        strUniSat = ""
        strCveSatDes = ""
        strUniSatDes = ""
        Try

            ' bolExisteIns becomes True only after a row has been read, so a miss or an error
            ' leaves it False for txtIns_TextChanged to test.
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(strClaveIns))
            darIns = cmdIns.ExecuteReader

            ' No matching row clears the input-item fields through Inicializa_Insumo.
            If darIns.HasRows = True Then
                If darIns.Read() = True Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text

                    Try
                        decPco = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decPco = Nothing
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    Try
                        decCms1 = darIns.GetDecimal(45)
                    Catch ex As Exception
                        decCms1 = Nothing
                    End Try
                    Try
                        decCms2 = darIns.GetDecimal(46)
                    Catch ex As Exception
                        decCms2 = Nothing
                    End Try
                    Try
                        decCms3 = darIns.GetDecimal(47)
                    Catch ex As Exception
                        decCms3 = Nothing
                    End Try
                    Try
                        strCveSat = darIns.GetString(48).Trim
                    Catch ex As Exception
                        strCveSat = ""
                    End Try
                    Try
                        strUniSat = darIns.GetString(49).Trim
                    Catch ex As Exception
                        strUniSat = ""
                    End Try
                    Try
                        strCveSatDes = darIns.GetString(50).Trim
                    Catch ex As Exception
                        strCveSatDes = ""
                    End Try
                    Try
                        strUniSatDes = darIns.GetString(51).Trim
                    Catch ex As Exception
                        strUniSatDes = ""
                    End Try
                    Try
                        strCtaPred = darIns.GetString(52).Trim
                    Catch ex As Exception
                        strCtaPred = ""
                    End Try
                    bolExisteIns = True
                Else
                    Call Inicializa_Insumo()
                End If
            Else
                Call Inicializa_Insumo()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up mCveUni in OpeCatCveUni_c and puts column 1, trimmed, into mDes. mDes stays "" when
    ''' there is no match, the column is NULL or the query fails. This sub shares bolExisteIns with
    ''' Leer_Ins, so calling it overwrites the flag with this lookup's result.
    ''' </summary>
    Private Sub Leer_DesUni()
        mDes = ""
        Try

            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeCatCveUni_c WHERE OpeCatCveUni_c_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", ParametroStr(mCveUni))
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", ParametroStr(mCveUni))
            darIns = cmdIns.ExecuteReader

            If darIns.HasRows = True Then
                If darIns.Read() = True Then
                    Try
                        mDes = darIns.GetString(1).Trim
                    Catch ex As Exception
                        mDes = ""
                    End Try
                    bolExisteIns = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            Exit Sub
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each double-click handler below clears a code box and its paired description box together.
    ''' </summary>
    Private Sub txtUniPes_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtUniPes_Me.DoubleClick
        txtUniPes_Me.Text = ""
        txtUniPesDes_Me.Text = ""
    End Sub
    Private Sub txtBieTra_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtBieTra_Me.DoubleClick
        txtBieTra_Me.Text = ""
        txtBieTraDes_Me.Text = ""
    End Sub
    Private Sub txtCveUni_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtCveUni_Me.DoubleClick
        txtCveUni_Me.Text = ""
        TxtUniMer_Me.Text = ""
    End Sub
    Private Sub txtCveMpe_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtCveMpe_Me.DoubleClick
        txtCveMpe_Me.Text = ""
        txtCveMpeDes_Me.Text = ""
    End Sub
    Private Sub txtEmbMer_me_DoubleClick(sender As Object, e As EventArgs) Handles txtEmbMer_me.DoubleClick
        txtEmbMer_me.Text = ""
        txtEmbMerDes_me.Text = ""

    End Sub
    Private Sub txtMonMer_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtMonMer_Me.DoubleClick
        txtMonMer_Me.Text = ""
        txtMonMerDes_Me.Text = ""
    End Sub
    Private Sub txtCveTra_Me_DoubleClick(sender As Object, e As EventArgs) Handles txtCveTra_Me.DoubleClick
        txtCveTra_Me.Text = ""
        txtCveTraDes_Me.Text = ""
    End Sub
    Private Sub txtCveResFis_Ub_DoubleClick(sender As Object, e As EventArgs) Handles txtCveResFis_Ub.DoubleClick
        txtCveResFis_Ub.Text = ""
        txtDesResFis_Ub.Text = ""
    End Sub
    Private Sub txtNumEst_Ub_DoubleClick(sender As Object, e As EventArgs) Handles txtNumEst_Ub.DoubleClick
        txtNumEst_Ub.Text = ""
        txtNomEst_Ub.Text = ""
    End Sub
    Private Sub txtTipEst_Ub_DoubleClick(sender As Object, e As EventArgs) Handles txtTipEst_Ub.DoubleClick
        txtTipEst_Ub.Text = ""
        txtTipEstDes_Ub.Text = ""
    End Sub
    Private Sub txtEdo_Ub_DoubleClick(sender As Object, e As EventArgs) Handles txtEdo_Ub.DoubleClick
        txtEdo_Ub.Text = ""
        txtEdoDes_Ub.Text = ""
    End Sub
    Private Sub txtPaiCve_Ub_DoubleClick(sender As Object, e As EventArgs) Handles txtPaiCve_Ub.DoubleClick
        txtPaiCve_Ub.Text = ""
        txtPaiDes_Ub.Text = ""
    End Sub
    Private Sub txtPerSct_Tr_DoubleClick(sender As Object, e As EventArgs) Handles txtPerSct_Tr.DoubleClick
        txtPerSct_Tr.Text = ""
        txtPerSctDes_Tr.Text = ""
    End Sub
    Private Sub txtConVeh_Tr_DoubleClick(sender As Object, e As EventArgs) Handles txtConVeh_Tr.DoubleClick
        txtConVeh_Tr.Text = ""
        txtConVehDes_Tr.Text = ""
    End Sub
    Private Sub txtSubTip_Tr_DoubleClick(sender As Object, e As EventArgs) Handles txtSubTip_Tr.DoubleClick
        txtSubTip_Tr.Text = ""
        txtSubTipDes_Tr.Text = ""
    End Sub
    Private Sub txtSubTip2_Tr_DoubleClick(sender As Object, e As EventArgs) Handles txtSubTip2_Tr.DoubleClick
        txtSubTip2_Tr.Text = ""
        txtSubTipDes2_Tr.Text = ""
    End Sub
    Private Sub txtResFis_ft_DoubleClick(sender As Object, e As EventArgs) Handles txtResFis_ft.DoubleClick
        txtResFis_ft.Text = ""
        txtResFisDes_ft.Text = ""
    End Sub
    Private Sub txtParTra_ft_DoubleClick(sender As Object, e As EventArgs) Handles txtParTra_ft.DoubleClick
        txtParTra_ft.Text = ""
        txtParTraDes_ft.Text = ""
    End Sub
    Private Sub txtEdo_ft_DoubleClick(sender As Object, e As EventArgs) Handles txtEdo_ft.DoubleClick
        txtEdo_ft.Text = ""
        txtEdoDes_ft.Text = ""
    End Sub
    Private Sub txtPai_ft_DoubleClick(sender As Object, e As EventArgs) Handles txtPai_ft.DoubleClick
        txtPai_ft.Text = ""
        txtPaiDes_ft.Text = ""
    End Sub

    ''' <summary>
    ''' Unchecking hides cmbMatPel_Me and selects its first item, which needs the list to hold at
    ''' least one entry; checking only shows it again.
    ''' </summary>
    Private Sub chkMp_CheckedChanged(sender As Object, e As EventArgs) Handles chkMp.CheckedChanged
        Select Case chkMp.Checked
            Case False
                cmbMatPel_Me.Visible = False
                cmbMatPel_Me.SelectedIndex = 0
            Case True
                cmbMatPel_Me.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' mTip is assigned twice, and only the second value, 22, is in effect when the catalog dialog
    ''' opens. A non-empty mCve afterwards puts the key in txtCol_ft and mDes in txtColDes_ft, and
    ''' shows the description.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_CatSat
        mTip = 20
        mTip = 22
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        If mCve <> "" Then
            txtCol_ft.Text = mCve
            txtColDes_ft.Text = mDes
            txtColDes_ft.Visible = True
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The saved-location picker runs with mTip = 1 and returns 22 tab-separated fields (0 to 21)
    ''' in mRowData. If nothing comes back, the fields stay as they are and only their visibility is
    ''' updated.
    ''' </summary>
    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_CartaPorteData
        mTip = 1
        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default
        If Not String.IsNullOrEmpty(mRowData) Then
            txtIdeUbi_Ub.Text = mRowData.Split(vbTab)(0)
            txtRfcDes_Ub.Text = mRowData.Split(vbTab)(1)
            txtNomdes_Ub.Text = mRowData.Split(vbTab)(2)
            txtNumRegIdTrib_Ub.Text = mRowData.Split(vbTab)(3)
            txtCveResFis_Ub.Text = mRowData.Split(vbTab)(4)
            txtDesResFis_Ub.Text = mRowData.Split(vbTab)(5)
            txtCalle_Ub.Text = mRowData.Split(vbTab)(6)
            txtNumExt_Ub.Text = mRowData.Split(vbTab)(7)
            txtNumInt_Ub.Text = mRowData.Split(vbTab)(8)
            txtCol_Ub.Text = mRowData.Split(vbTab)(9)
            txtColDes_Ub.Text = mRowData.Split(vbTab)(10)
            txtLoc_Ub.Text = mRowData.Split(vbTab)(11)
            txtLocDes_Ub.Text = mRowData.Split(vbTab)(12)
            txtRef_Ub.Text = mRowData.Split(vbTab)(13)
            txtMun_Ub.Text = mRowData.Split(vbTab)(14)
            txtMunDes_Ub.Text = mRowData.Split(vbTab)(15)
            txtEdo_Ub.Text = mRowData.Split(vbTab)(16)
            txtEdoDes_Ub.Text = mRowData.Split(vbTab)(17)
            txtPaiCve_Ub.Text = mRowData.Split(vbTab)(18)
            txtPaiDes_Ub.Text = mRowData.Split(vbTab)(19)
            txtCodPos_Ub.Text = mRowData.Split(vbTab)(20)
            txtCodPosDes_Ub.Text = mRowData.Split(vbTab)(21)
        End If
        ' Description boxes are shown when they have text, whether it came from mRowData or was
        ' already there; none is hidden here.
        If Not String.IsNullOrEmpty(txtDesResFis_Ub.Text) Then
            txtDesResFis_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtColDes_Ub.Text) Then
            txtColDes_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtLocDes_Ub.Text) Then
            txtLocDes_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtMunDes_Ub.Text) Then
            txtMunDes_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtEdoDes_Ub.Text) Then
            txtEdoDes_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtPaiDes_Ub.Text) Then
            txtPaiDes_Ub.Visible = True
        End If
        If Not String.IsNullOrEmpty(txtCodPosDes_Ub.Text) Then
            txtCodPosDes_Ub.Visible = True
        End If
        ' Focus goes to txtIdeUbi_Ub when TxtTipUbi_ubi holds exactly "OR", and to txtDisRec_Ub
        ' otherwise.
        If TxtTipUbi_ubi.Text = "OR" Then
            txtIdeUbi_Ub.Focus()
        Else
            txtDisRec_Ub.Focus()
        End If
        Cursor.Current = Cursors.Default
    End Sub
End Class
