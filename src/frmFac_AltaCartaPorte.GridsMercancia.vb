' Keeps three lists of merchandise detail for the form: guide entries (number, description,
' weight), transport quantities (amount, origin, destination, key) with their running total, and
' weight and piece rows. Each list is a DataTable bound to a grid, and its view davCdxN is what
' the handlers below read and write. Clicking a row copies its fields into text boxes and clears
' the matching bolNvoCdxN flag. The save button then hands off to Registrar_EnGridN, which edits
' that row while the flag is False or adds a new row while it is True. Delete removes the current
' row and sets the flag back to True. The views must be loaded, as Exhibe_grid4 and Exhibe_grid5
' do, before any of these handlers run; every change made here stays in the in-memory tables.
Imports System.Data.SqlClient
Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form

#Region "CRUD Mercancias Grid 4"

    Private Sub grdCdx4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx4.Click
        Dim intRowGi As Integer
        ' Reading CurrentRowIndex and assigning it straight back leaves the selection where it is.
        intRowGi = grdCdx4.CurrentRowIndex
        grdCdx4.CurrentRowIndex = intRowGi
        ' An empty view has no row to read, so the click does nothing and the add/edit flag keeps
        ' its value.
        If davCdx4.Count > 0 Then
            Try
                ' Select only highlights the row; a failure here is ignored so that the fields
                ' still load.
                grdCdx4.Select(grdCdx4.CurrentRowIndex)
            Catch ePintado As Exception
            End Try
            ' The grid row index is used directly as the view index, since the grid shows the same
            ' table whose DefaultView is davCdx4. Each field has its own fallback, so one bad or
            ' null column does not stop the others from loading.
            Try
                Try
                    txtNumGui_Me.Text = davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aNumGui_me")
                Catch exGui As Exception
                    txtNumGui_Me.Text = ""
                End Try
                Try
                    txtDesGui_Me.Text = davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aDesGui_me")
                Catch exDsg As Exception
                    ' The numeric 0 is converted to the text "0" in the box.
                    txtDesGui_Me.Text = 0
                End Try
                Try
                    txtPesGui_Me.Text = davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aPesGui_me")
                Catch expsg As Exception
                    txtPesGui_Me.Text = 0
                End Try
                btnGgi_me.Enabled = True
                btnBgi_me.Enabled = True
            Catch ex As Exception

            End Try
            ' A False flag makes the next save overwrite this row instead of adding a new one.
            bolNvoCdx4 = False
        End If
    End Sub

    Private Sub btnGgi_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGgi_me.Click
        Try
            grdCdx4.UnSelect(grdCdx4.CurrentRowIndex)
        Catch exDes As Exception

        End Try
        ' A blank guide number skips the save entirely, yet the count and buttons below are still
        ' refreshed.
        If Not txtNumGui_Me.Text = "" Then
            Registrar_EnGrid4()
        End If
        lblReg_me_gi.Text = davCdx4.Count.ToString
        btnGgi_me.Enabled = True
        btnBgi_me.Enabled = False
    End Sub

    Private Sub btnBgi_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBgi_me.Click

        Try
            grdCdx4.UnSelect(grdCdx4.CurrentRowIndex)
        Catch ex As Exception

        End Try
        Try
            ' Delete removes the row at the current grid index from the view. Any error, such as
            ' an index with no row behind it, is ignored.
            davCdx4.Delete(Me.grdCdx4.CurrentRowIndex)
        Catch ex As Exception

        End Try
        ' After a delete no row is being edited, so the next save adds a new row.
        bolNvoCdx4 = True
        btnGgi_me.Enabled = True
        btnBgi_me.Enabled = False
        lblReg_me_gi.Text = davCdx4.Count.ToString
        Inicializa_MeGi()
    End Sub

    Private Sub Registrar_EnGrid4()
        ' True means add a new row; False means overwrite the row last loaded by grdCdx4_Click at
        ' the current grid index.
        Select Case bolNvoCdx4
            Case True
                Try
                    With davCdx4.AddNew
                        .BeginEdit()
                        ' A new row is stamped with modClaveIns. Edits keep the stamp the row
                        ' already has.
                        .Item("aInsGi_me") = modClaveIns
                        .Item("aNumGui_me") = txtNumGui_Me.Text.Trim
                        .Item("aDesGui_me") = txtDesGui_Me.Text.Trim
                        Try
                            ' Text that CDec cannot parse is stored as 0 weight: "12.5" gives
                            ' 12.5, but "abc" or "" gives 0.
                            .Item("aPesGui_me") = CDec(txtPesGui_Me.Text)
                        Catch ex4 As Exception
                            .Item("aPesGui_me") = 0
                        End Try
                        .EndEdit()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Case False
                Try
                    ' Errors in edit mode show a message, as in add mode.
                    davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aNumGui_me") = txtNumGui_Me.Text.Trim
                    davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aDesGui_me") = txtDesGui_Me.Text.Trim
                    Try
                        davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aPesGui_me") = CDec(txtPesGui_Me.Text)
                    Catch ex4 As Exception
                        davCdx4.Item(grdCdx4.CurrentRowIndex).Item("aPesGui_me") = 0
                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
        End Select
        ' Both branches finish the same way. The flag goes back to True so that, unless another
        ' row is clicked, the next save adds.
        Inicializa_MeGi()
        lblReg_me_gi.Text = davCdx4.Count.ToString
        bolNvoCdx4 = True
    End Sub

    Private Sub Exhibe_grid4()
        Try
            cnnBDCdx4.ConnectionString = modstrcnnBDOpe
            cnnBDCdx4.Open()
            ' No WHERE clause, so every row of OpeCaPoMeGi is loaded. The aliases are the column
            ' names the other methods in this region use.
            strCdx4 = "SELECT OpeCaPoMeGi_Con AS aCon, OpeCaPoMeGi_InsGi_me AS aInsGi_me, " _
                        & "OpeCaPoMeGi_PtrGi_me AS aPtrGi_me, OpeCaPoMeGi_NumGui_me AS aNumGui_me, " _
                        & "OpeCaPoMeGi_DesGui_me AS aDesGui_me, OpeCaPoMeGi_PesGui_me AS aPesGui_me FROM OpeCaPoMeGi"
            dapCdx4 = New SqlDataAdapter(strCdx4, cnnBDCdx4)
            dasCdx4 = New DataSet

            ' The table is named "tabCdx4" so it can be fetched by name for both the grid and
            ' davCdx4.
            dapCdx4.Fill(dasCdx4, "tabCdx4")
            If dasCdx4 IsNot Nothing Then
                grdCdx4.DataSource = dasCdx4.Tables("tabCdx4")
                davCdx4 = dasCdx4.Tables("tabCdx4").DefaultView
            End If
        Catch exg4 As Exception
            ' The message is built from Err.Number and Err.Description of the exception just
            ' caught.
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block always disposes the adapter, dataset and connection, whether or
            ' not the load worked. The grid and view keep using the filled table afterward.
            dapCdx4.Dispose()
            dasCdx4.Dispose()
            cnnBDCdx4.Close()
            cnnBDCdx4.Dispose()
        End Try
        ' This runs after the Finally block, so it shows the row count of whatever view davCdx4
        ' holds at this point.
        lblReg_me_gi.Text = davCdx4.Count.ToString
    End Sub

#End Region

#Region "CRUD Cantidad Tr Grid 5"

    Private Sub grdCdx5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx5.Click
        Dim intRowCt As Integer
        intRowCt = grdCdx5.CurrentRowIndex
        grdCdx5.CurrentRowIndex = intRowCt
        If davCdx5.Count > 0 Then
            Try
                grdCdx5.Select(grdCdx5.CurrentRowIndex)
            Catch ePintado As Exception
            End Try
            Try
                Try
                    ' The amount goes through CDec before it is shown. A null or non-numeric cell
                    ' shows "0".
                    txtCanTra_Me.Text = CDec(davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aCanTra_me"))
                Catch exCan As Exception
                    txtCanTra_Me.Text = "0"
                End Try
                Try
                    txtIdOri_Me.Text = davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aIdOri_me")
                Catch exOri As Exception
                    txtIdOri_Me.Text = ""
                End Try
                Try
                    txtIdDes_Me.Text = davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aIdDes_me")
                Catch exDes As Exception
                    txtIdDes_Me.Text = ""
                End Try
                Try
                    txtCveTra_Me.Text = davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aCveTra_me")
                Catch exCveTr As Exception
                    txtCveTra_Me.Text = ""
                End Try
                btnGct_me.Enabled = True
                btnBct_me.Enabled = True
            Catch ex As Exception

            End Try
            ' As in grid 4, a False flag turns the next save into an edit of this row.
            bolNvoCdx5 = False
        End If
    End Sub

    Private Sub btnGct_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGct_me.Click
        Grabar_Cantidad_Tr()
    End Sub

    ''' <summary>
    ''' All four boxes must be non-empty, or nothing happens at all: no save, no recount, no focus
    ''' change. With Or every test is evaluated, and "= True" applies only to the last one, which
    ''' gives the same result.
    ''' </summary>
    Private Sub Grabar_Cantidad_Tr()

        'check for null or empty, ignoring the actual value of tb
        If String.IsNullOrEmpty(txtCanTra_Me.Text) Or String.IsNullOrEmpty(txtIdOri_Me.Text) _
            Or String.IsNullOrEmpty(txtIdDes_Me.Text) Or String.IsNullOrEmpty(txtCveTra_Me.Text) = True Then
            Exit Sub
        Else
            Try
                grdCdx5.UnSelect(grdCdx5.CurrentRowIndex)
            Catch exDes As Exception
            End Try
            Try
                ' An unparsable amount becomes 0. A zero amount, whether typed or from the
                ' fallback, skips the save but still refreshes the count and total below.
                decCan = CDec(txtCanTra_Me.Text)
            Catch ex As Exception
                decCan = 0
            End Try
            If Not decCan = 0 Then
                Registrar_EnGrid5()
            End If
            lblReg_me_ct.Text = davCdx5.Count.ToString
            ' The total is rebuilt from all rows after every save attempt, so it also reflects any
            ' edit made to an existing row.
            Calcular_Cantidad()
            btnGct_me.Enabled = True
            btnBct_me.Enabled = False
            ' Focus moves to txtIns once the save completes.
            txtIns.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Sums aCanTra_me over the rows the view shows; deleted rows are outside the view's default
    ''' row state, so they are not counted. A cell that CDec cannot convert, such as a null, is
    ''' skipped. Rows of 2.5, null and 4 give "6.5".
    ''' </summary>
    Private Sub Calcular_Cantidad()
        decTotCan = 0
        For intI = 0 To davCdx5.Count - 1
            Try
                decTotCan = decTotCan + CDec(davCdx5.Item(intI).Item("aCanTra_me"))
            Catch ex As Exception

            End Try
        Next
        txtCanMer_Me.Text = CStr(decTotCan)
    End Sub

    ''' <summary>
    ''' The delete recalculates txtCanMer_Me from the rows that remain.
    ''' </summary>
    Private Sub btnBct_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBct_me.Click
        Try
            grdCdx5.UnSelect(grdCdx5.CurrentRowIndex)
        Catch ex As Exception
        End Try
        Try
            ' As in grid 4, a failed delete is ignored. The total is still recalculated below from
            ' the rows that remain.
            davCdx5.Delete(Me.grdCdx5.CurrentRowIndex)
        Catch ex As Exception
        End Try
        bolNvoCdx5 = True
        btnGct_me.Enabled = True
        btnBct_me.Enabled = False
        lblReg_me_ct.Text = davCdx5.Count.ToString
        Calcular_Cantidad()
        Inicializa_MeCt()
    End Sub

    Private Sub Registrar_EnGrid5()

        ' Unlike Registrar_EnGrid4, the edit case comes first here, and errors while editing are
        ' swallowed with no message.
        Select Case bolNvoCdx5
            Case False
                Try
                    Try
                        ' An unparsable amount is stored as 0 in the edited row.
                        ' Grabar_Cantidad_Tr has already rejected a zero amount before calling
                        ' this method.
                        davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aCanTra_me") = CDec(txtCanTra_Me.Text)
                    Catch ex5 As Exception
                        davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aCanTra_me") = 0
                    End Try
                    davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aIdOri_me") = txtIdOri_Me.Text.Trim
                    davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aIdDes_me") = txtIdDes_Me.Text.Trim
                    davCdx5.Item(grdCdx5.CurrentRowIndex).Item("aCveTra_me") = txtCveTra_Me.Text.Trim
                Catch ex As Exception
                End Try
            Case True
                Try

                    With davCdx5.AddNew
                        .BeginEdit()
                        ' New rows are stamped with modClaveIns, like the other grids.
                        .Item("aInsCt_me") = modClaveIns
                        Try
                            .Item("aCanTra_me") = CDec(txtCanTra_Me.Text)
                        Catch ex5 As Exception
                            .Item("aCanTra_me") = 0
                        End Try
                        .Item("aIdOri_me") = txtIdOri_Me.Text.Trim
                        .Item("aIdDes_me") = txtIdDes_Me.Text.Trim
                        .Item("aCveTra_me") = txtCveTra_Me.Text.Trim
                        .EndEdit()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
        End Select
        Inicializa_MeCt()
        lblReg_me_ct.Text = davCdx5.Count.ToString
        ' The flag reset means the next save adds, unless grdCdx5_Click selects a row first.
        bolNvoCdx5 = True
    End Sub

    Private Sub Exhibe_grid5()
        Try
            cnnBDCdx5.ConnectionString = modstrcnnBDOpe
            cnnBDCdx5.Open()
            ' Every row of OpeCaPoMeCt is loaded, under the aliases used by the grid-5 methods and
            ' by Calcular_Cantidad.
            strCdx5 = "SELECT OpeCaPoMeCt_Con AS aCon, OpeCaPoMeCt_InsCt_me AS aInsCt_me, " _
                        & "OpeCaPoMeCt_PtrCt_me AS aPtrCt_me, OpeCaPoMeCt_CanTra_me AS aCanTra_me, " _
                        & "OpeCaPoMeCt_IdOri_me AS aIdOri_me, OpeCaPoMeCt_IdDes_me AS aIdDes_me, " _
                        & "OpeCaPoMeCt_CveTra_me AS aCveTra_me FROM OpeCaPoMeCt"

            dapCdx5 = New SqlDataAdapter(strCdx5, cnnBDCdx5)
            dasCdx5 = New DataSet
            dapCdx5.Fill(dasCdx5, "tabCdx5")
            If dasCdx5 IsNot Nothing Then
                grdCdx5.DataSource = dasCdx5.Tables("tabCdx5")
                davCdx5 = dasCdx5.Tables("tabCdx5").DefaultView
            End If
        Catch exg4 As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", _
             MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup matches Exhibe_grid4: the adapter, dataset and connection are disposed
            ' whether or not Fill succeeded.
            dapCdx5.Dispose()
            dasCdx5.Dispose()
            cnnBDCdx5.Close()
            cnnBDCdx5.Dispose()
        End Try
        lblReg_me_ct.Text = davCdx5.Count.ToString
    End Sub

#End Region

#Region "CRUD Dimensiones de Mercancias Grid 6"

    Private Sub grdcdx6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdcdx6.Click
        Dim intRowDm As Integer
        intRowDm = grdcdx6.CurrentRowIndex
        grdcdx6.CurrentRowIndex = intRowDm
        ' Same loading pattern as grid 4. Each weight and piece field falls back to "0", and the
        ' unit falls back to empty.
        If davCdx6.Count > 0 Then
            Try
                grdcdx6.Select(grdcdx6.CurrentRowIndex)
            Catch ePintado As Exception
            End Try
            Try
                Try
                    txtUniPesMer_Me.Text = davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aUniPesMer_me")
                Catch exDsg As Exception
                    txtUniPesMer_Me.Text = ""
                End Try
                Try
                    txtPesBruMer_Me.Text = davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesBruMer_me")
                Catch exPsg As Exception
                    txtPesBruMer_Me.Text = 0
                End Try
                Try
                    txtPesNetMer_Me.Text = davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesNetMer_me")
                Catch exPsg As Exception
                    txtPesNetMer_Me.Text = 0
                End Try
                Try
                    txtPesTarMer_Me.Text = davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesTarMer_me")
                Catch exPsg As Exception
                    txtPesTarMer_Me.Text = 0
                End Try
                Try
                    txtNumPieMer_Me.Text = davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aNumPieMer_me")
                Catch exPsg As Exception
                    txtNumPieMer_Me.Text = 0
                End Try
                btnGdm_me.Enabled = True
                btnBdm_me.Enabled = True
            Catch ex As Exception
            End Try
            ' A False flag makes btnGdm_me overwrite this row on its next save.
            bolNvoCdx6 = False
        End If
    End Sub

    Private Sub btnGdm_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGdm_me.Click
        Try
            grdcdx6.UnSelect(grdcdx6.CurrentRowIndex)

        Catch exDes As Exception

        End Try
        ' The unit field is the only required input. A blank unit skips the save, but the count
        ' and buttons are still refreshed.
        If Not txtUniPesMer_Me.Text = "" Then
            Registrar_EnGrid6()
        End If
        lblReg_me_dm.Text = davCdx6.Count.ToString
        btnGdm_me.Enabled = True
        btnBdm_me.Enabled = False
    End Sub

    Private Sub btnBdm_me_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBdm_me.Click
        Try
            grdcdx6.UnSelect(grdcdx6.CurrentRowIndex)
        Catch ex As Exception

        End Try
        Try
            ' A failed delete is ignored, and the flag is still set so the next save adds.
            davCdx6.Delete(Me.grdcdx6.CurrentRowIndex)
        Catch ex As Exception

        End Try
        bolNvoCdx6 = True
        btnGdm_me.Enabled = True
        btnBdm_me.Enabled = False
        lblReg_me_dm.Text = davCdx6.Count.ToString
        Inicializa_MeDm()
    End Sub

    Private Sub Registrar_EnGrid6()
        ' Add and edit both parse each numeric field separately, so one bad value becomes 0
        ' without affecting the others. For example, gross "100", net "x", tare "5" store 100, 0
        ' and 5.
        Select Case bolNvoCdx6
            Case True
                Try
                    With davCdx6.AddNew
                        .BeginEdit()
                        .Item("aInsDm_me") = modClaveIns
                        .Item("aUniPesMer_me") = txtUniPesMer_Me.Text.Trim
                        Try
                            .Item("aPesBruMer_me") = CDec(txtPesBruMer_Me.Text)
                        Catch ex6 As Exception
                            .Item("aPesBruMer_me") = 0
                        End Try
                        Try
                            .Item("aPesNetMer_me") = CDec(txtPesNetMer_Me.Text)
                        Catch ex6 As Exception
                            .Item("aPesNetMer_me") = 0
                        End Try
                        Try
                            .Item("aPesTarMer_me") = CDec(txtPesTarMer_Me.Text)
                        Catch ex6 As Exception
                            .Item("aPesTarMer_me") = 0
                        End Try
                        Try
                            ' The piece count is parsed with CDec like the weights, so a value
                            ' such as "3.5" is accepted.
                            .Item("aNumPieMer_me") = CDec(txtNumPieMer_Me.Text)
                        Catch ex6 As Exception
                            .Item("aNumPieMer_me") = 0
                        End Try
                        .EndEdit()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            ' Errors while editing are swallowed without a message, as in grid 5.
            Case False
                Try

                    davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aUniPesMer_me") = txtUniPesMer_Me.Text.Trim
                    Try
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesBruMer_me") = CDec(txtPesBruMer_Me.Text)
                    Catch ex5 As Exception
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesBruMer_me") = 0
                    End Try
                    Try
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesNetMer_me") = CDec(txtPesNetMer_Me.Text)
                    Catch ex5 As Exception
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesNetMer_me") = 0
                    End Try
                    Try
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesTarMer_me") = CDec(txtPesTarMer_Me.Text)
                    Catch ex5 As Exception
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aPesTarMer_me") = 0
                    End Try
                    Try
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aNumPieMer_me") = CDec(txtNumPieMer_Me.Text)
                    Catch ex5 As Exception
                        davCdx6.Item(grdcdx6.CurrentRowIndex).Item("aNumPieMer_me") = 0
                    End Try
                Catch ex As Exception

                End Try
        End Select
        Inicializa_MeDm()
        lblReg_me_dm.Text = davCdx6.Count.ToString
        ' As in the other grids, the next save adds a new row unless a row is clicked first.
        bolNvoCdx6 = True
    End Sub

#End Region

End Class
