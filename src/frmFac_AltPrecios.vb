' Shows every OpeIns row in grdCdx with its cost, sale price, difference and percentage margin,
' and lets the user edit one row, filter the list, and refresh costs from the newest movement. On
' load, Exhibe_grid fills tabCdx, Cargar_Grid derives aCto, aDif and aPor in memory, and
' Procesa_grid applies the RowFilter that Ejecuta_Proceso builds from the margin combos and group
' box. A grid click copies a row into the edit fields. Enter in txtPre recomputes the margin and
' hands it to Proceso_grabar, which updates both the view row and the database. Handlers pass
' values through shared fields (decCto, decVta, decDif, decPor, decPve, decTcx, strClave, intCRI),
' so the order in which they are set matters.
Imports System.Data.Sql
Imports System.Data.SqlClient.SqlException
Imports System.Data.Sql.SqlDataSourceEnumerator
Public Class frmFac_AltPrecios
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' Each routine sets the ConnectionString of its own connection before opening it; cnnBDOpe is
    ''' shared by Leer_Ins, Grabar_Registro, Grabar_Familia and Asignar_Costo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx2 As New SqlClient.SqlConnection
    Dim cnnBDOpeIns As New SqlClient.SqlConnection
    Dim cnnBDOpeIfi As New SqlClient.SqlConnection
    Dim cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeFec As New SqlClient.SqlConnection
    Dim cnnBDOpeUpc As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeIva As New SqlClient.SqlConnection

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim darAlm As SqlClient.SqlDataReader
    Dim dasAlm As New DataSet
    Dim strAlm As String

    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim dasIns As New DataSet
    Dim cmdIns As New SqlClient.SqlCommand
    Dim strIns As String
    Dim davIns As New DataView
    Dim datIns As New DataTable
    Dim darIns As SqlClient.SqlDataReader

    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim strMov As String
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim darMov As SqlClient.SqlDataReader

    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlClient.SqlCommand
    Dim strTip As String
    Dim davTip As New DataView
    Dim datTip As New DataTable

    Dim dapIfi As New SqlClient.SqlDataAdapter
    Dim cmdIfi As New SqlClient.SqlCommand
    Dim darIfi As SqlClient.SqlDataReader
    Dim dasIfi As New DataSet
    Dim strIfi As String

    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    ''' <summary>
    ''' dasCdx holds table tabCdx, and davCdx is its DefaultView, bound to grdCdx; filters and row
    ''' indexes elsewhere all refer to this view.
    ''' </summary>
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim darCdx As SqlClient.SqlDataReader
    Dim dasCdx As New DataSet
    Dim strCdx As String
    Dim davCdx As New DataView
    Dim datCdx As New DataTable
    ''' <summary>
    ''' The Cdx2 objects hold the movement rows of a single item while Asignar_Costo loops; each
    ''' item's query replaces the previous item's rows.
    ''' </summary>
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim strCdx2 As String
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim darCdx2 As SqlClient.SqlDataReader

    Dim dapUpc As New SqlClient.SqlDataAdapter
    Dim cmdUpc As New SqlClient.SqlCommand
    Dim darUpc As SqlClient.SqlDataReader
    Dim dasUpc As New DataSet
    Dim strUpc As String

    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim datGpo As New DataTable
    Dim davGpo As New DataView

    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim cmdIva As New SqlClient.SqlCommand
    Dim darIva As SqlClient.SqlDataReader
    Dim dasIva As New DataSet
    Dim strIva As String

    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim darSel As SqlClient.SqlDataReader
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim strSel As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim dr1, dr2 As DataRow
    Dim imgImagen As Image
    Dim bolExisteIns As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteUpc As Boolean
    Dim bolExisteAlm As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strClave, strFechaG As String
    Dim MsgErr(10) As String, intI, intJ As Integer
    Dim strPF As String
    Dim strImg As String
    Dim strDes As String
    ''' <summary>
    ''' These decimals are scratch values shared across handlers; Cargar_Grid, txtPre_KeyDown and
    ''' Asignar_Costo all overwrite them, so they hold whatever the last routine set.
    ''' </summary>
    Dim decPco, decPan, decFco, decMin As Decimal
    Dim decMax, decIfi, decEnt As Decimal
    Dim decSue, decCif, decIfiIni As Decimal
    Dim decCifIni, decCan, decCom, decPrm As Decimal
    Dim decUlt, decCto, decVta, decDif As Decimal
    Dim decPor, decTca, decCta, decPve As Decimal
    Dim decTcx, decCtoX, decTcaX, decCtoDlls As Decimal
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' Maximum for the progress bar; Asignar_Costo sets it to the visible row count before
    ''' Parametros_ProgressBar reads it.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA As String
    Dim strTablaIva As String
    Dim strFec1, strFec2 As String
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim intEnt, intSue As Integer
    ''' <summary>
    ''' Number of items whose cost Asignar_Costo actually updated; ACtualizarToolStripButton_Click
    ''' reports it.
    ''' </summary>
    Dim intK As Integer
    Dim strClaveGpo As String
    Dim strClaveIns As String
    Dim strPsw As String
    Dim intReg As Integer
    ''' <summary>
    ''' Grid row index saved on click and restored by Registrar_Cdx, so the edit is written back to
    ''' the row that was clicked.
    ''' </summary>
    Dim intCRI As Integer
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' Only slots 1 and 2 are filled (by Carga_controles); the index matches intJ in
    ''' Autoriza_Opciones.
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem
    ''' <summary>
    ''' While True, the combo and group-box change handlers skip filtering; Load sets it around the
    ''' default selections.
    ''' </summary>
    Dim bLoad As Boolean = True
    Dim strFiltro As String
    Dim strFilSig As String
    Dim strFilGpo As String
    Dim strGpoX As String
    Dim claRegSeg As New claseRegistraSeguridad

#End Region ' Fin de Variables 

    ''' <summary>
    ''' The order matters here. Carga_Combo must add the 0 to 99 items before
    ''' cmbPorCto.SelectedIndex is set. Exhibe_grid must fill the view before Cargar_Grid computes
    ''' margins. Carga_controles must fill ctrlMenu before Autoriza_Opciones reads it.
    ''' </summary>
    Private Sub frmFac_AltPrecios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A process reporting AMD64 reads the x86 program files variable; any other value reads
        ' the plain one.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        modClaveIns = "" : strIns = ""
        Msg_Error()
        Carga_Combo()
        ' With bLoad True, the SelectedIndexChanged handlers fired by these assignments do not
        ' call Procesa_grid yet.
        bLoad = True
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        cmbRep.SelectedIndex = 0
        txtGpo.Text = ""
        bLoad = False
        Call Inicializar_Registro()
        Call ActivarInactivar_Insumo(False)
        lblNomMes.Text = modNomMes
        Call Exhibe_grid()
        Call Cargar_Grid()
        Call Carga_controles()
        Call Autoriza_Opciones()
        ' Shown with five decimals; txtPre_KeyDown reads this text back with CDec as the
        ' multiplier for decPve.
        txtTca.Text = Format(modTca, "#,##0.00000")
        Dim clfLorvaTo As claseResizeForm = New claseResizeForm()
        Call clfLorvaTo.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        Call clfLorvaTo.ResizeGrid()
        Me.CenterToScreen()
        Dim objLS As claseLogoSierra = New claseLogoSierra
        Call objLS.clase_ExhibeLogo()
        ' Logo and icon are optional; a failure to assign either is ignored, and the form still
        ' opens.
        Try
            Me.PicLogo.Image = objLS.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLS.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmFac_AltPrecios_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

#Region "Procedimientos"

#Region "Elimna textbox"
    ''' <summary>
    ''' Enter or Down reformats the cost to two decimals and moves to the price box; if the text is
    ''' not a number, focus stays put and the text is unchanged.
    ''' </summary>
    Private Sub txtCto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCto.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCto.Text) > 0 Then
                Try
                    txtCto.Text = Format(CDec(txtCto.Text), "#,##0.00")
                Catch ex As Exception
                    Exit Sub
                End Try
                txtPre.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape are marked handled so they insert nothing. Digits, control keys, '.'
    ''' and '-' pass through, and every other character is discarded.
    ''' </summary>
    Private Sub txtCto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCto.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box reformats a numeric value; a non-numeric value is left as typed.
    ''' </summary>
    Private Sub txtCto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCto.LostFocus
        Try
            txtCto.Text = Format(CDec(txtCto.Text), "#,##0.00")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enter or Down here commits the edited row. Unreadable cost or price counts as 0. The margin
    ''' is derived as in Cargar_Grid: with cost 80.00 and price 100.00, decDif is 20.00, decPor is
    ''' 20/100*100 = 20.00 (shown as "20.0"), and decPve is 100 times the txtTca value.
    ''' </summary>
    Private Sub txtPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtPre.Text) > 0 Then
                Try
                    txtPre.Text = Format(CDec(txtPre.Text), "#,##0.00")
                Catch ex As Exception
                    Exit Sub
                End Try
                Try
                    decCto = CDec(txtCto.Text)
                Catch ex As Exception
                    decCto = 0
                End Try
                Try
                    decVta = CDec(txtPre.Text)
                Catch ex As Exception
                    decVta = 0
                End Try
                ' Unlike the two reads above, this conversion has no Try, so txtTca must hold a
                ' number when Enter is pressed.
                decTcx = CDec(txtTca.Text)
                decPve = decVta * decTcx
                ' With a zero price, decPve was just computed as zero, so this division leaves
                ' decVta at 0.
                If decVta = 0 Then
                    decVta = decPve / decTca
                    decVta = Math.Round(decVta, 2)
                End If
                decDif = decVta - decCto
                lblDif.Text = Format(decDif, "#,##0.00")
                ' A zero price makes the percentage 0 rather than dividing by zero.
                If decVta = 0 Then
                    decPor = 0
                Else
                    decPor = (decDif / decVta) * 100
                    decPor = Math.Round(decPor, 2)
                End If
                lblPorc.Text = Format(decPor, "##0.0")
                ' Proceso_grabar writes the values to the view row and to OpeIns, then clears and
                ' disables the edit fields.
                Call Proceso_grabar()
                txtPre.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same key filter as txtCto: only digits, control keys, '.' and '-' reach the box.
    ''' </summary>
    Private Sub txtPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
        Else : e.Handled = True
        End If
    End Sub

    Private Sub txtPre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre.LostFocus
        Try
            txtPre.Text = Format(CDec(txtPre.Text), "#,##0.00")
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Elige_grid"
    ''' <summary>
    ''' The grid is bound to davCdx, so CurrentRowIndex is a position in the filtered view. When
    ''' chkFam is unchecked, the row is loaded into the edit fields. When it is checked, txtFam2 is
    ''' stamped onto the row's aFam and saved at once with Grabar_Familia.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click
        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        Call ActivarInactivar_Insumo(True)
        If davCdx.Count > 0 Then
            If chkFam.Checked = False Then
                ' Leer_Ins replaces txtDes with the stored description and sets decPco and decFco
                ' from the same OpeIns row.
                lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex())("aIns").ToString.Trim
                strClave = lblIns.Text
                Call Leer_Ins()
                txtUni.Text = davCdx.Item(grdCdx.CurrentRowIndex())("aUni").ToString.Trim
                ' These CDec calls rely on Cargar_Grid having stored numeric aCto, aDif and aPor
                ' in this row.
                txtCto.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex())("aCto")), "#,##0.00")
                txtPre.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex())("aVta")), "#,##0.00")
                lblDif.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex())("aDif")), "#,##0.00")
                lblPorc.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex())("aPor")), "##0.0")
                txtFam.Text = davCdx.Item(grdCdx.CurrentRowIndex())("aFam").ToString.Trim
                grdCdx.Select(grdCdx.CurrentRowIndex)
                txtDes.Focus()
            Else
                strClave = davCdx.Item(grdCdx.CurrentRowIndex())("aIns").ToString.Trim
                ' Changes only the in-memory row; Grabar_Familia then writes the same txtFam2
                ' value for strClave.
                davCdx.Item(grdCdx.CurrentRowIndex())("aFam") = txtFam2.Text
                Call Grabar_Familia()
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Clears only description and price, along with their error marks.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtDes.Text = "" : txtPre.Text = ""
        ErrorProv.SetError(txtDes, "") : ErrorProv.SetError(txtPre, "")
    End Sub


    ''' <summary>
    ''' Empties every edit field and label; used after a save and by the New button.
    ''' </summary>
    Private Sub Inicializar_Registro()
        lblIns.Text = "" : txtDes.Text = "" : txtUni.Text = "" : txtCto.Text = "" : txtPre.Text = ""
        lblDif.Text = "" : lblPorc.Text = "" : txtFam.Text = ""
    End Sub

#Region "Chequen"
    ''' <summary>
    ''' Enables or disables all editable fields together; lblIns, lblDif and lblPorc stay read-only
    ''' labels.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor : txtUni.Enabled = bolValor : txtCto.Enabled = bolValor
        txtPre.Enabled = bolValor : txtFam.Enabled = bolValor
    End Sub

#End Region ' Fin de Chequen 

    ''' <summary>
    ''' Reads the OpeIns row keyed by strClave. Because of SELECT *, it depends on column order:
    ''' ordinal 1 fills txtDes, 4 fills decPco, 6 fills decFco. Only the first row is read. A
    ''' missing or zero ordinal 6 becomes 1, so decFco is never 0.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                    End Try
                    Try
                        decPco = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decPco = 0
                    End Try
                    Try
                        decFco = darIns.GetDecimal(6)
                    Catch ex As Exception
                        decFco = 1
                    End Try
                    If decFco = 0 Then
                        decFco = 1
                    End If
                    bolExisteIns = True
                End If
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '-------------------------------------------------***********
    Private Sub Existe_Ins()
        ' The key comes from strIns, not from a parameter. The routine expects cnnBDOpeIns to be
        ' open already, because it never opens it. bolExisteIns becomes True if any row matches.
        strClave = strIns
        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows Then
                bolExisteIns = True
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try
    End Sub
    '-------------------------------------------------***********

    Private Sub Proceso_grabar()
        ' The in-memory row is updated first so the grid shows the new values even if the UPDATE
        ' fails. The fields are then cleared and disabled, which forces a new grid click before
        ' the next edit.
        Call Registrar_Cdx()
        Call Grabar_Registro()
        Call Inicializar_Registro()
        Call ActivarInactivar_Insumo(False)
    End Sub

#Region "Registrar_Cdx"
    Private Sub Registrar_Cdx()
        ' Restoring intCRI keeps the write on the clicked row even if the grid selection moved
        ' since then.
        grdCdx.CurrentRowIndex = intCRI
        Try
            davCdx.Item(grdCdx.CurrentRowIndex())("aDes") = txtDes.Text.Trim
            davCdx.Item(grdCdx.CurrentRowIndex())("aUni") = txtUni.Text.Trim
            davCdx.Item(grdCdx.CurrentRowIndex())("aCto") = decCto
            davCdx.Item(grdCdx.CurrentRowIndex())("aVta") = decVta
            davCdx.Item(grdCdx.CurrentRowIndex())("aDif") = decDif
            davCdx.Item(grdCdx.CurrentRowIndex())("aPor") = decPor
            davCdx.Item(grdCdx.CurrentRowIndex())("aFam") = txtFam.Text
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Grabar_registro"
    ''' <summary>
    ''' Writes the values computed in txtPre_KeyDown: Pve = decPve, Pr4 = decCto, Pr5 = decVta, Tca
    ''' = decTcx, keyed by lblIns. Blank text fields become SQL NULL through PreparaStr.
    ''' </summary>
    Private Sub Grabar_Registro()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDatos = "UPDATE OpeIns SET OpeIns_Des = " & PreparaStr(txtDes.Text.Trim) & " ,OpeIns_Uco = " & PreparaStr(txtUni.Text.Trim) & " ,OpeIns_Pve = " & PreparaStr(decPve) & " ,OpeIns_Pr4 = " & PreparaStr(decCto) & " ,OpeIns_Pr5 = " & PreparaStr(decVta) & " ,OpeIns_Tca = " & PreparaStr(decTcx) & " ,OpeIns_Fam = " & PreparaStr(txtFam.Text) & " WHERE OpeIns_Cve = " & PreparaStr(lblIns.Text.Trim)
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    Private Sub Grabar_Familia()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strDatos = "UPDATE OpeIns SET OpeIns_Fam = " & PreparaStr(txtFam2.Text) & " WHERE OpeIns_Cve = " & PreparaStr(strClave)
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' aDif and aPor come back as 0.00 placeholder columns that Cargar_Grid fills later. Clearing
    ''' dasCdx first keeps a refresh from appending duplicate rows to tabCdx.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            dasCdx.Clear()
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCdx = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, OpeIns_Uco AS aUni, OpeIns_Pco AS aCta, OpeIns_Pr4 AS aCto, OpeIns_Pr5 AS aVta, 0.00 AS aDif, 0.00 AS aPor, OpeIns_Tca AS aTca, OpeIns_Gpo AS aGpo, OpeIns_Fam AS aFam, OpeIns_Pve AS aPve FROM OpeIns"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' Runs outside the Try, so the count is shown even if the query failed.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Pairs view positions with table row indexes, which match only while davCdx has no filter or
    ''' sort; both callers run it right after Exhibe_grid. A zero Pr4 is derived as aCta/aTca:
    ''' 175.00/17.50 = 10.00. A zero Pr5 is derived as aPve/aTca: 262.50/17.50 = 15.00. That gives
    ''' aDif 5.00 and aPor 5/15*100 = 33.33. The results change only the DataRow, never the
    ''' database.
    ''' </summary>
    Private Sub Cargar_Grid()
        For intJ = 0 To davCdx.Count - 1
            Try
                dr1 = dasCdx.Tables("tabCdx").Rows(intJ)
                Try
                    strIns = dr1.Item("aIns")
                Catch ex As Exception
                    strIns = ""
                End Try
                Try
                    strDes = dr1.Item("aDes").Trim
                Catch ex As Exception
                    strDes = ""
                End Try
                Try
                    decCta = CDec(dr1.Item("aCta"))
                Catch ex As Exception
                    decCta = 0
                End Try
                ' An unreadable or zero aTca becomes 1, so both divisions below are always by a
                ' nonzero value.
                Try
                    decTca = CDec(dr1.Item("aTca"))
                Catch ex As Exception
                    decTca = 1
                End Try
                If decTca = 0 Then
                    decTca = 1
                End If
                Try
                    decCto = CDec(dr1.Item("aCto"))
                Catch ex As Exception
                    decCto = 0
                End Try
                If decCto = 0 Then
                    decCto = decCta / decTca
                    decCto = Math.Round(decCto, 2)
                End If
                Try
                    decVta = CDec(dr1.Item("aVta"))
                Catch ex As Exception
                    decVta = CDec("0")
                End Try
                Try
                    decPve = CDec(dr1.Item("aPve"))
                Catch ex As Exception
                    decPve = 0
                End Try
                If decVta = 0 Then
                    decVta = decPve / decTca
                    decVta = Math.Round(decVta, 2)
                End If
                decDif = decVta - decCto
                If decVta = 0 Then
                    decPor = 0
                Else
                    decPor = (decDif / decVta) * 100
                    decPor = Math.Round(decPor, 2)
                End If
                dr1.Item("aCto") = decCto
                dr1.Item("aDif") = decDif
                dr1.Item("aPor") = decPor
            Catch Exception As Exception
            End Try
        Next
    End Sub

#Region "Error_Provider"
    ''' <summary>
    ''' Fills slots 0 to 7; ValidaDesc uses slot 0.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Rejects an empty description or one that starts with a space, marking txtDes through
    ''' ErrorProv.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep() : ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else : ErrorProv.SetError(txtDes, "")
            Return True
        End If
    End Function
#End Region
    '--------------------------------------------------------------------------------
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    '--------------------------------------------------------------------------------

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

#Region "Seguridad"
    Private Sub Carga_controles()
        ctrlMenu(1) = mnuAltGpo
        ctrlMenu(2) = mnuAltSel
    End Sub

    ''' <summary>
    ''' Maps menu slot 1 to character position 9 of modOpciones and slot 2 to position 10.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        For intJ = 1 To intMaxOpc Step +1
            Select Case intJ
                Case 1
                    intAut = 9
                    Call Autoriza_opcion()
                Case 2
                    intAut = 10
                    Call Autoriza_opcion()
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Depends on intJ and intAut set by the loop in Autoriza_Opciones. Only the character "1"
    ''' enables the menu; any other character, or a string too short to reach intAut, disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()
        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else : ctrlMenu(intJ).Enabled = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Ignored while bLoad is True, so Load's default selection does not filter a grid that has not
    ''' been filled.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If bLoad = False Then
            Call Procesa_grid()
        End If
    End Sub

    Private Sub cmbPorCto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPorCto.SelectedIndexChanged
        If bLoad = False Then
            Call Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the filter, applies it to davCdx, and shows the count of rows left visible.
    ''' </summary>
    Private Sub Procesa_grid()
        Call Ejecuta_Proceso()
        davCdx.RowFilter = strFiltro
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString
    End Sub

    ''' <summary>
    ''' Index 0 of cmbSigno means no margin condition; any other index uses its text as the
    ''' operator. Sign "&gt;" with percentage "20" and group "005" gives "(aPor &gt;'20') AND (aFam
    ''' = '005')". An empty group adds no family term.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFilSig = "(aPor " & cmbSigno.Text & PreparaStr(cmbPorCto.Text) & ")"
        strFilGpo = "(aFam = " & PreparaStr(txtGpo.Text) & ")"
        strFiltro = ""
        If cmbSigno.SelectedIndex > 0 Then
            strFiltro = strFilSig
        End If
        If txtGpo.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro += " AND " & strFilGpo
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the dialog closes, an empty modClaveGpo returns focus to txtGpo. Otherwise the key
    ''' fills txtGpo, whose TextChanged may already filter the grid before this Procesa_grid runs.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmFac_ConsultaGrupos
        frmConsulta.ShowDialog()
        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Call Procesa_grid()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmFac_AltaGrupos
        frmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds 0 to 99 as text, so each item's index equals its number.
    ''' </summary>
    Private Sub Carga_Combo()
        For intI = 0 To 99 Step +1
            cmbPorCto.Items.Add(intI.ToString)
        Next
    End Sub

#Region "Asigna_costo"
    ''' <summary>
    ''' Callers must set intMax first; it becomes the bar's maximum, and each PerformStep advances
    ''' the bar by 1.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Walks only the rows visible in davCdx, so the current filter limits which items are updated.
    ''' For each item, it reads vwMov rows whose aCve starts with '3', newest aFec first, and uses
    ''' the first row. The cost is aCto/aTca rounded to 2 places: 350.00/17.50 = 20.00. Only
    ''' positive results update Pr4 and Tca and increment intK.
    ''' </summary>
    Private Sub Asignar_Costo()
        intK = 0
        If davCdx.Count > 0 Then
            intMax = davCdx.Count
            Call Parametros_ProgressBar()
            cnnBDOpeCdx2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx2.Open()
            cnnBDOpeIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIns.Open()
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            ' The three connections stay open for the whole loop and are closed after it.
            For intI = 0 To davCdx.Count - 1

                PBar1.PerformStep()

                Try
                    dr1 = davCdx.Item(intI).Row
                    strClave = dr1.Item("aIns")
                    strDes = dr1.Item("aDes").ToString
                    Try
                        dasCdx2.Clear()
                        ' Unlike the other queries, the item key is bound as a parameter here.
                        strCdx2 = "SELECT aCve, aIns, aCan, aCto, aTca, aFec FROM vwMov WHERE aIns = @aIns  AND LEFT(aCve,1) = '3' ORDER BY aFec DESC"
                        dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDOpeCdx2)
                        dapCdx2.SelectCommand.Parameters.AddWithValue("@aIns", strClave)
                        dapCdx2.Fill(dasCdx2, "tabCdx2")
                        davCdx2 = New DataView
                        davCdx2 = dasCdx2.Tables("tabCdx2").DefaultView
                        grdCdx2.DataSource = davCdx2
                    Catch expExc As Exception
                    Finally
                        dapCdx2.Dispose()
                    End Try
                    If davCdx2.Count > 0 Then

                        Try
                            dr2 = dasCdx2.Tables("tabCdx2").Rows(0)
                            Try
                                decCtoX = CDec(dr2.Item("aCto"))
                            Catch ex As Exception
                                decCtoX = 0
                            End Try
                            Try
                                decTcaX = CDec(dr2.Item("aTca"))
                            Catch ex As Exception
                                decTcaX = 0
                            End Try
                            ' A zero or unreadable aTca makes the division throw, which sets
                            ' decCtoDlls to 0 and leaves that item unchanged.
                            Try
                                decCtoDlls = decCtoX / decTcaX
                                decCtoDlls = Math.Round(decCtoDlls, 2)
                            Catch ex As Exception
                                decCtoDlls = 0
                            End Try
                            If decCtoDlls > 0 Then
                                Try
                                    strDatos = "UPDATE OpeIns SET OpeIns_Pr4 = " & PreparaStr(decCtoDlls) & " ,OpeIns_Tca = " & PreparaStr(decTcaX) & " WHERE OpeIns_Cve = " & PreparaStr(strClave)
                                    cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
                                    cmdDatos.ExecuteNonQuery()
                                    intK += 1
                                Catch expExc As Exception
                                Finally
                                    cmdDatos.Dispose()
                                End Try
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Finally
                End Try
            Next
            cnnBDOpeCdx2.Close()
            cnnBDOpeCdx2.Dispose()
            cnnBDOpeIns.Close()
            cnnBDOpeIns.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            PBar1.Visible = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Enter or Down pads the group key with leading zeros to three characters ("5" becomes "005").
    ''' The new text fires TextChanged, which validates the group.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtGpo.Text) <> 0 Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") & txtGpo.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys are accepted, so the key is always numeric text.
    ''' </summary>
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Validation waits until the text reaches MaxLength. An unknown group beeps and marks the box;
    ''' a known one refilters the grid and clears the mark.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged
        If bLoad = False Then
            If Len(txtGpo.Text) = txtGpo.MaxLength Then
                strGpoX = txtGpo.Text
                Call Leer_Gpo()
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, "No existe el grupo")
                    txtGpo.Focus()
                Else : Call Procesa_grid() : ErrorProv.SetError(txtGpo, "")
                End If
            End If
        End If
    End Sub

#Region "Lee_Gpo"
    ''' <summary>
    ''' The caller must set strGpoX. bolExisteGpo becomes True when any OpeGpo row has that key, and
    ''' stays False on an error.
    ''' </summary>
    Private Sub Leer_Gpo()
        bolExisteGpo = False
        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(strGpoX)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                bolExisteGpo = True
            End If
        Catch expExc As Exception
            MessageBox.Show(expExc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Like cmnuGpo_Click, but the chosen key goes into txtFam, the family field of the row being
    ''' edited, not the filter box.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmFac_ConsultaGrupos
        frmConsulta.ShowDialog()
        If modClaveGpo = "" Then
            txtFam.Focus()
        Else
            txtFam.Text = modClaveGpo
            Call Procesa_grid()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaDeGruposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AltaDeGruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmConsulta As New frmFac_AltaGrupos
        frmConsulta.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same zero padding as txtGpo, applied to the family field.
    ''' </summary>
    Private Sub txtFam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFam.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtFam.Text) <> 0 Then
                txtFam.Text = StrDup(3 - Len(txtFam.Text), "0") & txtFam.Text
            End If
        End If
    End Sub

    Private Sub txtFam_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFam.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else : e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same check as txtGpo_TextChanged. On success, focus moves on to txtUni for the next field;
    ''' an unknown group beeps only when the text is not empty.
    ''' </summary>
    Private Sub txtFam_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFam.TextChanged
        If bLoad = False Then
            If Len(txtFam.Text) = txtFam.MaxLength Then
                strGpoX = txtFam.Text
                Call Leer_Gpo()
                If bolExisteGpo = False Then
                    If txtFam.Text <> "" Then
                        Beep()
                        ErrorProv.SetError(txtFam, "No existe el grupo")
                        txtFam.Focus()
                    End If
                Else : Call Procesa_grid() : ErrorProv.SetError(txtFam, "") : txtUni.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resetting the combos with bLoad False fires their handlers, so the grid is refiltered along
    ''' the way. The final Procesa_grid makes sure the empty group box is applied as well.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        txtGpo.Text = ""
        Call Procesa_grid()
        Call Inicializar_Registro()
        Call ActivarInactivar_Insumo(False)
    End Sub

    ''' <summary>
    ''' Index 0 or 1 of cmbRep sets mTipRep; any other index leaves it unchanged. The report gets
    ''' davCdx, so it lists only the filtered rows. Any failure is swallowed and the cursor is
    ''' restored.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Select Case cmbRep.SelectedIndex
                Case 0
                    mTipRep = 0
                Case 1
                    mTipRep = 1
            End Select
            modRep = 77
            mMensaje = ""
            modDataView = davCdx
            Dim frmConsulta As New frmFac_ImpReportes
            frmConsulta.ShowDialog()
            strTipo = "R" : strActividad = "Reporte: Análisis de Precios."
            Call Registra_seguridad()
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' After the update, the filter is cleared before reloading, because DefaultView is the same
    ''' view object that Cargar_Grid pairs with table row indexes. The filter is then reapplied. The
    ''' message compares intK with the count left visible after refiltering.
    ''' </summary>
    Private Sub ACtualizarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ACtualizarToolStripButton.Click
        Beep()
        Respuesta = MessageBox.Show("Actualizar costo en dólares." & Chr(13) & Chr(13) & "Confirmar...", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Respuesta = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Call Asignar_Costo()
            davCdx.RowFilter = ""
            Call Exhibe_grid()
            Call Cargar_Grid()
            Call Procesa_grid()
            If intK > 0 Then
                Beep()
                MessageBox.Show("Se actualizó el costo de " & intK.ToString & " insumos de " & davCdx.Count.ToString)
            End If
            Cursor.Current = Cursors.Default
        End If
    End Sub
#End Region ' Fin de Procedimientos

End Class
