' Handles catalog lookups, tab navigation and grid bookkeeping for the carta porte entry form.
' Each catalog handler follows one pattern: it sets the shared mTip, opens frmFac_CatSat modally,
' and then copies mCve and mDes into a key box and its description box. Location rows are kept in
' davCdx1 and goods rows in davCdx2. After each save or delete, the totals are recomputed from the
' whole view rather than adjusted step by step. Validation is silent: a save with any required box
' empty simply returns.
#Region "Configuracion"

Imports System.Drawing.Color
Imports System.Drawing.Imaging

Imports CrystalDecisions

Imports System.Web.HttpUtility
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.VisualBasic


Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports iTextSharp.text.html

Imports zxing

#End Region


Partial Public Class frmFac_AltaCartaPorte
    Inherits System.Windows.Forms.Form


#Region "Cmd del menu Surtido"

    ''' <summary>
    ''' mTip is assigned before ShowDialog, so it is already set while the modal catalog dialog
    ''' runs. After the dialog closes, mCve and mDes are read as the picked key and description. An
    ''' empty mCve leaves both boxes untouched. Dispose is called explicitly because a form shown
    ''' with ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem6.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 5

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        ' The description box is made visible only when a key came back, so a cancelled pick keeps
        ' whatever was already shown.
        If mCve <> "" Then
            txtCveMpe_Me.Text = mCve
            txtCveMpeDes_Me.Text = mDes
            txtCveMpeDes_Me.Visible = True
        End If

        ' The cursor is reset a second time here. The earlier reset on the line after Dispose
        ' already covers both branches.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 6 and fills the packaging key and description boxes on the goods page.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem7.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 6

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtEmbMer_me.Text = mCve
            txtEmbMerDes_me.Text = mDes
            txtEmbMerDes_me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 7 and fills the goods currency key and description boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem8.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 7

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtMonMer_Me.Text = mCve
            txtMonMerDes_Me.Text = mDes
            txtMonMerDes_Me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 8 and fills the tariff fraction boxes on the goods page.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 8

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtFraAra_Me.Text = mCve
            txtFraAraDes_Me.Text = mDes
            txtFraAraDes_Me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 9. ToolStripMenuItem20 uses the same value but writes into the carta porte page
    ''' boxes instead.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem10.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 9

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCveTra_Me.Text = mCve
            txtCveTraDes_Me.Text = mDes
            txtCveTraDes_Me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 3 and fills the weight unit boxes on the goods page.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem11.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 3

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtUniPesMer_Me.Text = mCve
            txtUniPesMerDes_Me.Text = mDes
            txtUniPesMerDes_Me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 10 and fills the permit boxes on the transport page.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 10

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtPerSct_Tr.Text = mCve
            txtPerSctDes_Tr.Text = mDes
            txtPerSctDes_Tr.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 11 and fills the vehicle configuration boxes on the transport page.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem13.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 11

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtConVeh_Tr.Text = mCve
            txtConVehDes_Tr.Text = mDes
            txtConVehDes_Tr.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 12 for the first trailer subtype pair. ToolStripMenuItem32 uses the same value for
    ''' the second pair.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 12

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtSubTip_Tr.Text = mCve
            txtSubTipDes_Tr.Text = mDes
            txtSubTipDes_Tr.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same catalog value as ToolStripMenuItem14 (12), but the result goes to the second subtype
    ''' pair, txtSubTip2_Tr and txtSubTipDes2_Tr.
    ''' </summary>
    Private Sub ToolStripMenuItem32_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem32.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 12

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtSubTip2_Tr.Text = mCve
            txtSubTipDes2_Tr.Text = mDes
            txtSubTipDes2_Tr.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 13 and fills txtTipFig_ft. Setting its Text raises TextChanged, which updates
    ''' strTipFig.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem15.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 13

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtTipFig_ft.Text = mCve
            txtTipFigDes_ft.Text = mDes
            txtTipFigDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 0 and writes only the key into txtResFis_ft, with no description.
    ''' ToolStripMenuItem24 uses the same catalog value and also fills the description.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem16.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 0

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtResFis_ft.Text = mCve
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' A single handler serves both ToolStripMenuItem17 and ToolStripMenuItem18, so either menu
    ''' entry fills the same part/transport boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem18.Click, ToolStripMenuItem17.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 14

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtParTra_ft.Text = mCve
            txtParTraDes_ft.Text = mDes
            txtParTraDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 0 like ToolStripMenuItem19, but sets only txtPai_ft. The description box is left
    ''' unchanged.
    ''' </summary>
    Private Sub Label135_Click(sender As System.Object, e As System.EventArgs) Handles Label135.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 0

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtPai_ft.Text = mCve
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem19.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 0

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtPai_ft.Text = mCve
            txtPaiDes_ft.Text = mDes
            txtPaiDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 9, the same value as ToolStripMenuItem10, but the result lands in the carta porte
    ''' page's txtViaEnt_Cp boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem20.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 9

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtViaEnt_Cp.Text = mCve
            txtViaEntDes_Cp.Text = mDes
            txtViaEntDes_Cp.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 15, shared with Label137 and ToolStripMenuItem25. This handler and Label137 fill
    ''' the same location boxes, so the menu item and the label behave identically.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem21.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 15

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtLoc_Ub.Text = mCve
            txtLocDes_Ub.Text = mDes
            txtLocDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Label137_Click(sender As System.Object, e As System.EventArgs) Handles Label137.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 15

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtLoc_Ub.Text = mCve
            txtLocDes_Ub.Text = mDes
            txtLocDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 16 for the municipality boxes on the locations page. ToolStripMenuItem26 uses the
    ''' same value for the figure page.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 16

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtMun_Ub.Text = mCve
            txtMunDes_Ub.Text = mDes
            txtMunDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 15 again. Here the key goes to txtCveLoc_ft and the description to txtLoc_ft on
    ''' the figure page.
    ''' </summary>
    Private Sub ToolStripMenuItem25_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem25.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 15

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCveLoc_ft.Text = mCve
            txtLoc_ft.Text = mDes
            txtLoc_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem26_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem26.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 16

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCveMun_ft.Text = mCve
            txtMun_ft.Text = mDes
            txtMun_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 17. The key goes to txtCveUni_Me, one of the boxes Grabar_Mer requires before it
    ''' will save a goods row.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem23.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 17

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCveUni_Me.Text = mCve
            TxtUniMer_Me.Text = mDes
            TxtUniMer_Me.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 18 for the state boxes on the locations page. txtEdo_Ub is required by Grabar_Ub.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem27.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 18

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtEdo_Ub.Text = mCve
            txtEdoDes_Ub.Text = mDes
            txtEdoDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ToolStripMenuItem28_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem28.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 18

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtEdo_ft.Text = mCve
            txtEdoDes_ft.Text = mDes
            txtEdoDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 19. ToolStripMenuItem30 and Label194 use the same value but fill the locations
    ''' page postal code boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem29.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 19

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCp_ft.Text = mCve
            txtCpDes_ft.Text = mDes
            txtCpDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' This handler and Label194 are identical: both fill txtCodPos_Ub, which Grabar_Ub requires.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem30.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 19

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCodPos_Ub.Text = mCve
            txtCodPosDes_Ub.Text = mDes
            txtCodPosDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 22 and fills the colony boxes on the locations page.
    ''' </summary>
    Private Sub ToolStripMenuItem31_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem31.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 22

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCol_Ub.Text = mCve
            txtColDes_Ub.Text = mDes
            txtColDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Label194_Click(sender As System.Object, e As System.EventArgs) Handles Label194.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 19

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtCodPos_Ub.Text = mCve
            txtCodPosDes_Ub.Text = mDes
            txtCodPosDes_Ub.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses mTip 0 and fills both the tax residence key and its description. ToolStripMenuItem16
    ''' sets only the key.
    ''' </summary>
    Private Sub ToolStripMenuItem24_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem24.Click
        Cursor.Current = Cursors.WaitCursor

        Dim frm As New frmFac_CatSat
        mTip = 0

        frm.ShowDialog()
        frm.Dispose()
        Cursor.Current = Cursors.Default

        If mCve <> "" Then
            txtResFis_ft.Text = mCve
            txtResFisDes_ft.Text = mDes
            txtResFisDes_ft.Visible = True
        End If

        Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region "Cambios en texto"

    ''' <summary>
    ''' Clears both the key and its description. Clearing a non-empty txtTipFig_ft raises
    ''' TextChanged, which also resets strTipFig to an empty string.
    ''' </summary>
    Private Sub txtTipFig_ft_DoubleClick(sender As System.Object, e As System.EventArgs) Handles txtTipFig_ft.DoubleClick
        txtTipFig_ft.Text = ""
        txtTipFigDes_ft.Text = ""
    End Sub

    ''' <summary>
    ''' Keeps strTipFig equal to the trimmed contents of txtTipFig_ft after every edit, whether
    ''' typed or set by a catalog pick. If reading the text throws, the Catch falls back to an empty
    ''' string.
    ''' </summary>
    Private Sub txtTipFig_Ft_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtTipFig_ft.TextChanged
        Try
            strTipFig = txtTipFig_ft.Text.Trim
        Catch ex As Exception
            strTipFig = ""
        End Try

    End Sub

#End Region

#Region "Navegacion por pestanas"

    ''' <summary>
    ''' The navigation buttons use literal tab indices that form a chain from 0 to 4. Going by the
    ''' button suffixes, the chain is Cp 0, Ub 1, Me 2, Tr 3, Ft 4, with each page's left and right
    ''' buttons pointing to its neighbours. Reordering TabControl1's pages requires updating every
    ''' index in this region.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Cp_Ft.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub btnIzq_Ft_Click(sender As System.Object, e As System.EventArgs) Handles btnIzq_Ft.Click
        TabControl1.SelectedIndex = 3
    End Sub

    Private Sub btnIzq_tr_Click(sender As System.Object, e As System.EventArgs) Handles btnIzq_tr.Click
        TabControl1.SelectedIndex = 2
    End Sub

    Private Sub btnDer_Tr_Click(sender As System.Object, e As System.EventArgs) Handles btnDer_Tr.Click
        TabControl1.SelectedIndex = 4
    End Sub

    Private Sub btnCp_Tr_Click(sender As System.Object, e As System.EventArgs) Handles btnCp_Tr.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub btnIzq_Me_Click(sender As System.Object, e As System.EventArgs) Handles btnIzq_Me.Click
        TabControl1.SelectedIndex = 1
    End Sub

    Private Sub btnDer_Me_Click(sender As System.Object, e As System.EventArgs) Handles btnDer_Me.Click
        TabControl1.SelectedIndex = 3
    End Sub

    Private Sub btnCp_Me_Click(sender As System.Object, e As System.EventArgs) Handles btnCp_Me.Click
        TabControl1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 0 is one step to the left of this page, so the left button and the btnCp_Ub button
    ''' land on the same tab.
    ''' </summary>
    Private Sub btnIzq_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btnIzq_Ub.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub btnDer_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btnDer_Ub.Click
        TabControl1.SelectedIndex = 2
    End Sub

    Private Sub btnCp_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btnCp_Ub.Click
        TabControl1.SelectedIndex = 0
    End Sub

    Private Sub btnDer_Cp_Click(sender As System.Object, e As System.EventArgs) Handles btnDer_Cp.Click
        TabControl1.SelectedIndex = 1
    End Sub

#End Region

#Region "GRABAR Ubicaciones"

    ''' <summary>
    ''' Saves a location only through Grabar_Ub, so the validation there also applies to this
    ''' button.
    ''' </summary>
    Private Sub btbGra_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btbGra_Ub.Click
        Grabar_Ub()
    End Sub

    ''' <summary>
    ''' Five boxes must be non-empty before saving: location id, RFC, state, country key and postal
    ''' code. If any is empty, the method returns without a message.
    ''' </summary>
    Private Sub Grabar_Ub()
        If String.IsNullOrEmpty(txtIdeUbi_Ub.Text) Or String.IsNullOrEmpty(txtRfcDes_Ub.Text) Or
           String.IsNullOrEmpty(txtEdo_Ub.Text) Or String.IsNullOrEmpty(txtPaiCve_Ub.Text) Or
           String.IsNullOrEmpty(txtCodPos_Ub.Text) Then
            Exit Sub
        End If

        ' The order matters. Calcular_Distancia runs after Registrar_EnGrid1 so the total it reads
        ' from davCdx1 reflects the view after that call. The delete button is then disabled until
        ' a row is selected again.
        Registrar_EnGrid1()
        Calcular_Distancia()
        Cargar_CombosId()
        Contar_Or()
        txtIdeUbi_Ub.Focus()
        btnBor_Ub.Enabled = False
    End Sub

    ''' <summary>
    ''' Recomputes the total distance from scratch by summing the aDisRec_ub column over every row
    ''' in davCdx1. A row whose value CDec cannot convert, such as DBNull or text, throws and is
    ''' skipped by the empty Catch. For example, rows holding 120, DBNull and 35.5 give 155.5.
    ''' </summary>
    Private Sub Calcular_Distancia()
        decDisRec = 0
        For intI = 0 To davCdx1.Count - 1
            Try
                decDisRec += CDec(davCdx1.Item(intI).Item("aDisRec_ub"))
            Catch ex As Exception

            End Try
        Next
        ' The Decimal is implicitly converted to text for the box. The same total is also kept in
        ' mdecDistRec_cp.
        txtDisRec_Cp.Text = decDisRec
        mdecDistRec_cp = decDisRec

    End Sub

#End Region

#Region "Borrar ubicaciones"

    ''' <summary>
    ''' Deletes the grid's current row from davCdx1. Any failure, such as there being no current
    ''' row, is swallowed, and the totals and combos are still refreshed from whatever rows remain.
    ''' </summary>
    Private Sub btnBor_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btnBor_Ub.Click
        Try
            davCdx1.Delete(grdCdx1.CurrentRowIndex)
        Catch ex As Exception
        End Try

        Calcular_Distancia()
        Cargar_CombosId()
        Contar_Or()


        ' bolNvoCdx1 is set to True after a delete, and the delete button is disabled until
        ' another row is chosen.
        bolNvoCdx1 = True
        btnBor_Ub.Enabled = False

    End Sub

#End Region

#Region "Cancelar ubicaciones"

    Private Sub btnCan_Cp_Click(sender As System.Object, e As System.EventArgs) Handles btnCan_Cp.Click
        Inicializa_Cp()
    End Sub

    ''' <summary>
    ''' Resets the location inputs and then redraws the first grid. The delete button is disabled
    ''' because no row is selected afterwards.
    ''' </summary>
    Private Sub btnCan_Ub_Click(sender As System.Object, e As System.EventArgs) Handles btnCan_Ub.Click
        Inicializa_Ub()
        Exhibe_grid1()
        btnBor_Ub.Enabled = False
    End Sub

#End Region

#Region "GRABAR Mercancias"

    Private Sub btnGra_Mer_Click(sender As System.Object, e As System.EventArgs) Handles btnGra_Me.Click
        Grabar_Mer()
    End Sub

    ''' <summary>
    ''' A goods row needs description, quantity, goods type, unit key, weight and currency filled
    ''' in. davCdx5 must also hold at least one row. Otherwise the method returns silently.
    ''' </summary>
    Private Sub Grabar_Mer()

        If String.IsNullOrEmpty(TxtDesMer_Me.Text) Or String.IsNullOrEmpty(txtCanMer_Me.Text) Or
           String.IsNullOrEmpty(txtBieTra_Me.Text) Or String.IsNullOrEmpty(txtCveUni_Me.Text) Or
           String.IsNullOrEmpty(txtPesKgm_Me.Text) Or String.IsNullOrEmpty(txtMonMer_Me.Text) Or
           davCdx5.Count = 0 Then
            Exit Sub
        End If

        ' Clears the grid's selection before the new row is registered. Any exception from
        ' UnSelect, for example when there is no current row, is ignored.
        Try
            grdCdx2.UnSelect(grdCdx2.CurrentRowIndex)
        Catch ex As Exception
        End Try

        ' Totals are recomputed after Registrar_EnGrid2, and lblReg_Me shows the row count of
        ' davCdx2 at that point. Both buttons are disabled and bolNvoCdx2 is set to True.
        Registrar_EnGrid2()
        Calcular_TotalesMer()
        lblReg_Me.Text = davCdx2.Count.ToString
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False
        Inicializa_Insumo()
        bolNvoCdx2 = True
    End Sub

#End Region

#Region "Borrar mercancias"

    ''' <summary>
    ''' Clears the selection and then deletes the current row from davCdx2. Each step has its own
    ''' empty Catch, so a failed UnSelect does not stop the delete from being attempted.
    ''' </summary>
    Private Sub btnBor_Mer_Click(sender As System.Object, e As System.EventArgs) Handles btnBor_Me.Click

        Try
            grdCdx2.UnSelect(grdCdx2.CurrentRowIndex)
        Catch ex As Exception

        End Try
        Try
            davCdx2.Delete(grdCdx2.CurrentRowIndex)
        Catch ex As Exception

        End Try

        bolNvoCdx2 = True
        ' The goods totals and the record count are refreshed from the remaining rows in davCdx2.
        Calcular_TotalesMer()
        lblReg_Me.Text = davCdx2.Count.ToString
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False

        Inicializa_Insumo()
        bolNvoCdx2 = True
    End Sub

#End Region

#Region "Cancelar mercancias"

    ''' <summary>
    ''' Resets the goods inputs and their sub-sections without touching davCdx2. The row count label
    ''' therefore still shows the rows already saved.
    ''' </summary>
    Private Sub btnCan_mer_Click(sender As System.Object, e As System.EventArgs) Handles btnCan_mer.Click
        Try
            grdCdx2.UnSelect(grdCdx2.CurrentRowIndex)
        Catch ex As Exception

        End Try
        Inicializa_Me()
        Inicializa_MeGi()
        Inicializa_MeCt()
        Inicializa_MeDm()

        lblReg_Me.Text = davCdx2.Count.ToString
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False
    End Sub

    ''' <summary>
    ''' Sums aPesKgm_me over every row in davCdx2 and skips rows that CDec cannot convert. The piece
    ''' total is the row count, not a sum of quantities. For example, rows with weights 10, 2.5 and
    ''' DBNull give a weight of 12.5 and a count of 3.
    ''' </summary>
    Private Sub Calcular_TotalesMer()
        decPesBru = 0
        decPesNet = 0
        decTotPza = davCdx2.Count()

        For intI = 0 To davCdx2.Count - 1
            Try
                decPesBru += CDec(davCdx2.Item(intI).Item("aPesKgm_me"))
            Catch ex As Exception

            End Try
        Next
        ' txtPesNet_Me is filled from decPesBru, so both weight boxes show the same sum.
        txtPesBru_Me.Text = decPesBru
        txtPesNet_Me.Text = decPesBru
        txtNumTot_Me.Text = decTotPza

    End Sub


    ''' <summary>
    ''' Handles btnCan_Tr_2. It resets through Inicializa_Tr and disables the goods save and delete
    ''' buttons.
    ''' </summary>
    Private Sub btnCan_Me_Click(sender As System.Object, e As System.EventArgs) Handles btnCan_Tr_2.Click
        Inicializa_Tr()
        btnGra_Me.Enabled = False
        btnBor_Me.Enabled = False

    End Sub

#End Region


End Class
