' Maintains the sale prices of items in table OpeIns. Every row appears in grdCdx through the view
' davCdx, with its cost, the chosen price, their difference and a percentage. On load the view is
' filled, Asignar_Precio fills the difference and percentage for the list picked in cmbPre, and
' Procesa_grid narrows the view with a row filter built from the margin, group and name controls.
' One item is repriced by clicking its row and pressing Enter in txtPre; the toolbar update
' derives a new price for every filtered row from a target percentage. Both paths share decCto,
' decVta, decDif and decPor, and bLoad holds back the filter handlers while starting values are
' set.
Option Strict Off
Option Explicit On
Imports System.Data.sqlclient
Public Class frmFac_AltaPrecios2

    Private claExhibeLogo As New claseExhibeLogo

    ''' <summary>
    ''' Leer_Ins, Leer_Grupo, Actualizar_Precios and Grabar_Precio each set this connection's
    ''' string, open it, then close and dispose it when done. The string is set again every time
    ''' because the previous user disposed the connection.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim cnnBDOpeCdx2 As New SqlConnection
    Dim cnnBDOpeIns As New SqlConnection
    Dim cnnBDOpeIfi As New SqlConnection
    Dim cnnBDOpeMov As New SqlConnection
    ''' <summary>
    ''' Used only by Exhibe_grid to fill dasCdx.
    ''' </summary>
    Dim cnnBDOpeCdx As New SqlConnection
    Dim cnnBDOpeFec As New SqlConnection
    Dim cnnBDOpeUpc As New SqlConnection
    Dim cnnBDOpeGpo As New SqlConnection
    Dim cnnBDOpeSel As New SqlConnection
    Dim cnnBDOpeIva As New SqlConnection

    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String

    Private dapIns As New SqlDataAdapter
    Private dasIns As New DataSet
    Private cmdIns As New SqlCommand
    Private strIns As String
    Private davIns As New DataView
    Private datIns As New DataTable
    Private darIns As SqlDataReader

    Private dapMov As New SqlDataAdapter
    Private dasMov As New DataSet
    Private cmdMov As New SqlCommand
    Private strMov As String
    Private davMov As New DataView
    Private datMov As New DataTable
    Private darMov As SqlDataReader

    Private dapTip As New SqlDataAdapter
    Private dasTip As New DataSet
    Private cmdTip As New SqlCommand
    Private strTip As String
    Private davTip As New DataView
    Private datTip As New DataTable

    Private dapIfi As New SqlDataAdapter
    Private cmdIfi As New SqlCommand
    Private darIfi As SqlDataReader
    Private dasIfi As New DataSet
    Private strIfi As String

    Private dapFec As New SqlDataAdapter
    Private dasFec As New DataSet
    Private cmdFec As New SqlCommand
    Private strFec As String
    Private davFec As New DataView
    Private datFec As New DataTable

    Private dapCdx As New SqlDataAdapter
    Private cmdCdx As New SqlCommand
    Private darCdx As SqlDataReader
    Private dasCdx As New DataSet
    Private strCdx As String
    ''' <summary>
    ''' The view the grid is bound to. Filters, per-row recalculation and single-row edits all go
    ''' through it, indexed by the grid's CurrentRowIndex.
    ''' </summary>
    Private davCdx As New DataView
    Private datCdx As New DataTable

    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private cmdCdx2 As New SqlCommand
    Private strCdx2 As String
    Private davCdx2 As New DataView
    Private datCdx2 As New DataTable
    Private darCdx2 As SqlDataReader

    Private dapUpc As New SqlDataAdapter
    Private cmdUpc As New SqlCommand
    Private darUpc As SqlDataReader
    Private dasUpc As New DataSet
    Private strUpc As String

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private datGpo As New DataTable
    Private davGpo As New DataView

    Private dapIva As New SqlDataAdapter
    Private cmdIva As New SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As New DataSet
    Private strIva As String

    Private dapSel As New SqlDataAdapter
    Private cmdSel As New SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As New DataSet
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String

    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Private dr1, dr2 As DataRow

    Dim imgImagen As Image
    ''' <summary>
    ''' bolExisteIns and bolExisteGpo are set by the lookups. txtGpo_TextChanged reads bolExisteGpo
    ''' right after calling Leer_Grupo.
    ''' </summary>
    Dim bolExisteIns, bolExisteGpo, bolExisteIva, bolExisteUpc, bolExisteAlm As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean

    Dim strTemporal As String
    Dim strClave As String
    Dim strFechaG As String
    Dim MsgErr(10) As String

    Dim intI, intJ As Integer
    Dim strPF As String
    Dim strImg As String
    Dim strDes As String
    Dim strFilNom As String

    Dim decPco, decPan, decFco As Decimal
    Dim decMin, decMax, decIfi, decEnt, decSue, decCif As Decimal
    Dim decIfiIni, decCifIni As Decimal
    Dim decCan, decCom, decPrm, decUlt As Decimal
    ''' <summary>
    ''' Cost, price, difference and percentage of the row being worked on. txtPre_KeyDown,
    ''' Asignar_Precio and Actualizar_Precios set them, and Registrar_Cdx and Grabar_Precio read
    ''' them afterwards; decPor is also set by txtPorc_LostFocus and the update button.
    ''' </summary>
    Dim decCto, decVta, decDif, decPor As Decimal
    ''' <summary>
    ''' decTca is the rate written with every price update. It is parsed from txtTca, with 1 used
    ''' when that text does not parse.
    ''' </summary>
    Dim decTca, decCta, decPve, decTcx, decCtoX, decTcaX As Decimal

    Dim decCtoDlls, decPre As Decimal
    Dim decPes As Decimal

    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' Progress bar maximum. Asignar_Precio and Actualizar_Precios overwrite it with the row count
    ''' before calling Parametros_ProgressBar.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process

    Private strInsA As String

    Private strTablaIva As String
    Private strFec1 As String
    Private strFec2 As String
    Private strFechaIni, strFechaFin As String
    Private datFecha1, datFecha2 As Date
    Private intEnt, intSue As Integer
    Private intK As Integer

    Private strClaveGpo, strClaveIns As String
    Private strPsw As String
    Private intReg As Integer
    Private intCRI As Integer
    Private intAut As Integer
    Private intMaxOpc As Integer = 2
    ''' <summary>
    ''' Filled by Carga_controles and indexed from 1 by intJ in Autoriza_opcion, so slot 0 stays
    ''' empty.
    ''' </summary>
    Private ctrlMenu(2) As MenuItem
    ''' <summary>
    ''' While True, the change handlers of cmbSigno, cmbPorCto, cmbPre and txtNom skip refiltering
    ''' and repricing, so starting values can be set without touching the view.
    ''' </summary>
    Private bLoad As Boolean = True
    ''' <summary>
    ''' Pieces of the row filter built by Ejecuta_Proceso: the margin comparison, the group test,
    ''' and their AND-joined result.
    ''' </summary>
    Private strFiltro, strFilSig, strFilGpo As String

    Private claRegSeg As New claseRegistraSeguridad

    Private Sub frmFac_AltaPrecios2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Takes the 32-bit program folder on a 64-bit processor and the normal program folder
        ' otherwise; strPF keeps that path.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""
        strIns = ""
        ' MsgErr has to be filled before any validation can read it.
        Msg_Error()
        Carga_Combo()
        bLoad = True
        ' Runs with bLoad True, so resetting the combos and the name box does not filter a view
        ' that is still empty.
        Inicializar_Filtros()
        bLoad = False
        Inicializar_Registro()
        ActivarInactivar_Insumo(False)
        lblNomMes.Text = modNomMes
        ' Must run before Asignar_Precio. The query returns 0.00 for the difference and
        ' percentage, and Asignar_Precio then fills them from the list price, because
        ' Inicializar_Filtros has just set cmbPre to index 0.
        Exhibe_grid()
        Asignar_Precio()
        ' Must come before Autoriza_Opciones, which enables or disables the menu items through
        ' ctrlMenu.
        Carga_controles()
        Autoriza_Opciones()
        Tool_Tip()
        ' Shows modTca with five decimals; later updates parse this text back into decTca.
        txtTca.Text = Format(modTca, "#,##0.00000")

        Dim claResize As New claseResizeForm
        claResize.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is assigned just before ResizeGrid, which takes no argument of its own.
        mGrd = grdCdx
        claResize.ResizeGrid()
        Me.CenterToScreen()

        Dim mostrarLogoSierra As New claseLogoSierra
        mostrarLogoSierra.clase_ExhibeLogo()


        ' A failure here is ignored, leaving the logo set earlier in place.
        Try
            PicLogo.Image = mostrarLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try

        ' A failure to set the icon is ignored as well.
        Try
            Me.Icon = mostrarLogoSierra.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmFac_AltaPrecios2_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub txtCto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCto.KeyDown

        ' Key code 13 is Enter and 40 is Down arrow. With text present the cost is reformatted
        ' with two decimals, for example 1234.5 becomes 1,234.50.
        If (e.KeyCode = 13 Or e.KeyCode = 40) AndAlso Len(txtCto.Text) > 0 Then
            txtCto.Text = Format(CDec(txtCto.Text), "#,##0.00")
            txtCto.Focus()
        End If

    End Sub

    Private Sub txtCto_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCto.KeyPress

        ' Enter, Tab and Escape are swallowed, so only KeyDown reacts to Enter. Digits, control
        ' keys, a point and a minus sign pass, and every other character is dropped. Characters
        ' are checked one at a time, not the text as a whole.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or (Char.IsControl(e.KeyChar)) Then
                e.Handled = False
            Else
                If e.KeyChar = "." Then
                    e.Handled = False
                Else
                    If e.KeyChar = "-" Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub txtCto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCto.LostFocus

        txtCto.Text = Format(CDec(txtCto.Text), "#,##0.00")

    End Sub

    Private Sub txtPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPre.KeyDown

        ' The Select Case below matches Case bolCalcCto when chkPorVta is checked, since this
        ' local is always True.
        Dim bolCalcCto As Boolean = True

        If (e.KeyCode = 13 Or e.KeyCode = 40) AndAlso Len(txtPre.Text) > 0 Then
            Try
                ' A price that cannot be parsed ends the handler before anything is calculated or
                ' saved.
                txtPre.Text = Format(CDec(txtPre.Text), "#,##0.00")
            Catch ex As Exception
                Exit Sub
            End Try
            Try
                ' Cost falls back to 0 and the rate to 1, so a bad value there does not stop the
                ' save.
                decCto = CDec(txtCto.Text)
            Catch ex As Exception
                decCto = 0
            End Try
            decCto = Math.Round(decCto, 2)
            Try
                decVta = CDec(txtPre.Text)
            Catch ex As Exception
                decVta = 0
            End Try
            decVta = Math.Round(decVta, 2)

            Try
                decTca = CDec(txtTca.Text)
            Catch ex As Exception
                decTca = 1
            End Try

            ' Example: cost 80.00 and price 100.00 give a difference of 20.00, a %Cto of 80 / 100
            ' * 100 = 80.0, and a %Vta of (100 - 80) / 100 * 100 = 20.0.
            decDif = decVta - decCto
            lblDif.Text = Format(decDif, "#,##0.00")
            ' A zero price gives 0% instead of dividing by zero.
            If decVta = 0 Then
                decPor = 0
            Else
                Select Case chkPorVta.Checked
                    Case False
                        decPor = (decCto / decVta) * 100
                    Case bolCalcCto
                        decPor = ((decVta - decCto) / decVta) * 100
                End Select
                decPor = Math.Round(decPor, 2)
            End If
            ' Only the top is capped. Cost 50.00 at price 4.00 gives a %Cto of 1250, stored as
            ' 999.99, while negative margins pass unchanged.
            If decPor > 999.99 Then
                decPor = 999.99
            End If
            lblPorc.Text = Format(decPor, "##0.0")
            ' The key comes from lblIns, which grdCdx_Click filled, so the UPDATE targets the
            ' clicked row.
            strClave = lblIns.Text
            ' Proceso_grabar writes these values into the view row and the database, then clears
            ' the editor and disables txtPre.
            Proceso_grabar()
            txtCto.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Same character filter as txtCto_KeyPress.
    ''' </summary>
    Private Sub txtPre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPre.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or (Char.IsControl(e.KeyChar)) Then
                e.Handled = False
            Else
                If e.KeyChar = "." Then
                    e.Handled = False
                Else
                    If e.KeyChar = "-" Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub txtPre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPre.LostFocus

        ' A price that cannot be parsed is left as typed.
        Try
            txtPre.Text = Format(CDec(txtPre.Text), "#,##0.00")
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads the clicked row into the editor and enables only txtPre. The difference and percentage
    ''' shown are the values stored by the last Asignar_Precio or save.
    ''' </summary>
    Private Sub grdCdx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click

        intCRI = grdCdx.CurrentRowIndex
        grdCdx.CurrentRowIndex = intCRI
        ActivarInactivar_Insumo(True)
        ' With an empty view there is no row to read, so the editor stays blank.
        If davCdx.Count > 0 Then
            lblIns.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
            strClave = lblIns.Text
            txtDes.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aDes").ToString.Trim
            txtUni.Text = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni").ToString.Trim
            txtCto.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCto")), "#,##0.00")
            txtPre.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aVta")), "#,##0.00")
            lblDif.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aDif")), "#,##0.00")
            lblPorc.Text = Format(CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPor")), "##0.0")
            grdCdx.Select(grdCdx.CurrentRowIndex)
            txtPre.Focus()
        End If

    End Sub

    Private Sub Inicializar_camposTxt()

        txtDes.Text = ""
        txtPre.Text = ""

        ErrorProv.SetError(txtDes, "")
        ErrorProv.SetError(txtPre, "")

    End Sub

    ''' <summary>
    ''' Empties the editor after each save and when the filters are reset.
    ''' </summary>
    Private Sub Inicializar_Registro()

        lblIns.Text = ""
        txtDes.Text = ""
        txtUni.Text = ""
        txtCto.Text = ""
        txtPre.Text = ""
        lblDif.Text = ""
        lblPorc.Text = ""

    End Sub

    ''' <summary>
    ''' Resets every filter control and the percentage mode. Unchecking chkPorVta runs Por_Cto
    ''' through its handler only if the box was checked, so the explicit Por_Cto call covers the
    ''' case where it already was unchecked.
    ''' </summary>
    Private Sub Inicializar_Filtros()

        ErrorProv.SetError(txtGpo, "")
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        txtNom.Text = ""
        cmbPre.SelectedIndex = 0
        txtGpo.Text = ""
        modNombreGrupo = ""
        ' txtPorc starts at 0.00, and the update button refuses that value until a positive
        ' percentage is typed.
        txtPorc.Text = Format(0, "##0.00").ToString
        chkPorVta.Checked = False
        Por_Cto()

    End Sub

    ''' <summary>
    ''' Only the price box can be enabled. Description, unit and cost stay read-only whatever
    ''' bolValor is.
    ''' </summary>
    Private Sub ActivarInactivar_Insumo(ByVal bolValor As Boolean)

        txtDes.Enabled = False
        txtUni.Enabled = False
        txtCto.Enabled = False
        txtPre.Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Looks up strClave in OpeIns and reads description, cost and a factor by column position 1, 4
    ''' and 6 of SELECT *, so the table's column order matters.
    ''' </summary>
    Private Sub Leer_Ins()

        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            ' ValorStr sends a blank key as DBNull. Comparing with NULL matches no row, so
            ' bolExisteIns stays False.
            cmdIns.Parameters.AddWithValue("@Cve", ValorStr(strClave))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                If darIns.Read() Then
                    Try
                        txtDes.Text = darIns.GetString(1).Trim
                    Catch ex As Exception

                    End Try
                    Try
                        decPco = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decPco = 0
                    End Try
                    ' The factor falls back to 1 when it is missing, unreadable or zero.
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
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Takes the key from strIns and copies it to strClave before strIns is overwritten with the
    ''' query text. It only reports whether a matching row exists.
    ''' </summary>
    Private Sub Existe_Ins()

        strClave = strIns

        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", ValorStr(strClave))
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
            darIns = cmdIns.ExecuteReader()

            If darIns.HasRows Then
                bolExisteIns = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            darIns.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The order matters. Registrar_Cdx must read description and unit from the text boxes before
    ''' Inicializar_Registro clears them, and Grabar_Precio uses the decimals and strClave set by
    ''' the caller.
    ''' </summary>
    Private Sub Proceso_grabar()

        Registrar_Cdx()
        Grabar_Precio()
        Inicializar_Registro()
        ActivarInactivar_Insumo(False)

    End Sub

    ''' <summary>
    ''' Copies description and unit from the boxes, and the calculated decimals, into the view row
    ''' at the grid's current index, so the grid shows the new price without a reload. aPve, aPre
    ''' and aPes are not touched here.
    ''' </summary>
    Private Sub Registrar_Cdx()

        Try
            davCdx.Item(grdCdx.CurrentRowIndex)("aDes") = txtDes.Text.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aUni") = txtUni.Text.Trim
            davCdx.Item(grdCdx.CurrentRowIndex)("aCto") = decCto
            davCdx.Item(grdCdx.CurrentRowIndex)("aVta") = decVta
            davCdx.Item(grdCdx.CurrentRowIndex)("aDif") = decDif
            davCdx.Item(grdCdx.CurrentRowIndex)("aPor") = decPor
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Reloads every OpeIns row into table tabCdx. aVta and aPve both start as OpeIns_Pve, while
    ''' aDif and aPor come back as 0.00 until Asignar_Precio fills them.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            ' Clearing first stops a reload from appending a second copy of every row to tabCdx.
            dasCdx.Clear()

            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()

            strCdx = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, OpeIns_Uco AS aUni, OpeIns_Pco AS aCto, OpeIns_Pve AS aVta, 0.00 AS aDif, 0.00 AS aPor, OpeIns_Tca AS aTca, OpeIns_Gpo AS aGpo, OpeIns_Pve AS aPve, OpeIns_Pre AS aPre, OpeIns_Pes AS aPes FROM OpeIns"

            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tabCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
        ' The count is shown even when the load failed.
        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Only MsgErr(0) is read in this file, by ValidaDesc; indexes 8 to 10 stay Nothing.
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
    ''' Fails on an empty description or one that starts with a space, and marks txtDes with
    ''' MsgErr(0).
    ''' </summary>
    Private Function ValidaDesc() As Boolean

        If txtDes.Text = "" Or Len(txtDes.Text) = 0 Or Mid(txtDes.Text, 1, 1) = " " Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            Return False
        Else
            ErrorProv.SetError(txtDes, "")
            Return True
        End If

    End Function

    ''' <summary>
    ''' Builds a quoted literal for a row filter expression. Blank input gives the bare word NULL;
    ''' otherwise single quotes are doubled and the trimmed text is quoted, for example a'b becomes
    ''' 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")

    End Function

    ''' <summary>
    ''' Parameter value for a SqlCommand. Blank or whitespace becomes DBNull.Value and anything else
    ''' is trimmed, for example " 001 " becomes "001".
    ''' </summary>
    Private Function ValorStr(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function

    ''' <summary>
    ''' Shows the prompt chosen by intMensaje. 1 asks to confirm a delete and keeps the answer in
    ''' Respuesta, 2 warns that the record is related, and other values show nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()

        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select

    End Sub

    Private Sub Carga_controles()

        ctrlMenu(1) = mnuAltGpo
        ctrlMenu(2) = mnuAltSel

    End Sub

    ''' <summary>
    ''' Walks intJ from 1 to intMaxOpc. Each pass sets intAut to a position in modOpciones (9 for
    ''' mnuAltGpo, 10 for mnuAltSel) and calls Autoriza_opcion, which reads both shared fields.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        For intJ = 1 To intMaxOpc
            Select Case intJ
                Case 1
                    intAut = 9
                    Autoriza_opcion()
                Case 2
                    intAut = 10
                    Autoriza_opcion()
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Enables ctrlMenu(intJ) only when the character at position intAut of modOpciones is "1". Any
    ''' other character, or a string shorter than intAut (Mid then returns an empty string),
    ''' disables it.
    ''' </summary>
    Private Sub Autoriza_opcion()

        If Mid(modOpciones, intAut, 1) = "1" Then
            ctrlMenu(intJ).Enabled = True
        Else
            ctrlMenu(intJ).Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Refilters only after loading, once bLoad is False.
    ''' </summary>
    Private Sub cmbSigno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSigno.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbPorCto_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPorCto.SelectedIndexChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the filter from the controls and applies it to davCdx. Rebinding the grid and
    ''' recounting lblReg keeps the shown total equal to the filtered rows.
    ''' </summary>
    Private Sub Procesa_grid()

        Ejecuta_Proceso()
        davCdx.RowFilter = strFiltro
        grdCdx.DataSource = davCdx
        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Builds strFiltro from the active filters only. For example, a sign such as &gt; with
    ''' cmbPorCto 25 and group 003 gives (aPor &gt;'25') AND (aGpo = '003').
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        strFilSig = "(aPor " + cmbSigno.Text + PreparaStr(cmbPorCto.Text) + ")"
        strFilGpo = "(aGpo = " + PreparaStr(txtGpo.Text) + ")"
        ' The * added after EscapaLike makes this a prefix match on the description.
        strFilNom = "(aDes LIKE " + PreparaStr(EscapaLike(txtNom.Text) + "*") + ")"
        strFiltro = ""
        ' cmbSigno index 0 means no margin test; any other index compares aPor with the chosen
        ' whole percentage.
        If cmbSigno.SelectedIndex > 0 Then
            strFiltro = strFilSig
        End If
        If Len(txtGpo.Text) > 0 Then
            If strFiltro = "" Then
                strFiltro = strFilGpo
            Else
                strFiltro = strFiltro + " AND " + strFilGpo
            End If
        End If
        If txtNom.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilNom
            Else
                strFiltro = strFiltro + " AND " + strFilNom
            End If
        End If

    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through modClaveGpo. An empty choice sends focus back
    ''' to txtGpo; otherwise the code goes into txtGpo, which can also run txtGpo_TextChanged, and
    ''' the grid is refiltered.
    ''' </summary>
    Private Sub cmnuGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGpo.Click

        Cursor.Current = Cursors.WaitCursor
        Dim ofrmCon As New frmFac_ConsultaGrupos     'Consulta grupos
        ofrmCon.ShowDialog()

        If modClaveGpo = "" Then
            txtGpo.Focus()
        Else
            txtGpo.Text = modClaveGpo
            Procesa_grid()
        End If

        Cursor.Current = Cursors.Default

    End Sub


    Private Sub mnuAltGpo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltGpo.Click

        Cursor.Current = Cursors.WaitCursor
        Dim ofrmGpo As New frmFac_AltaGrupos     'Alta de grupos
        ofrmGpo.ShowDialog()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills cmbPorCto with the whole numbers 0 to 99 as text. They become the percentage in the
    ''' margin filter.
    ''' </summary>
    Private Sub Carga_Combo()

        For intI = 0 To 99
            cmbPorCto.Items.Add(intI.ToString)
        Next

    End Sub

    ''' <summary>
    ''' Sets PBar1 to step once per row up to intMax, which callers set first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    Private Sub txtPorc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPorc.KeyDown

        ' Reformats the target percentage. Text that cannot be parsed is left for
        ' txtPorc_LostFocus, which turns it into 0.00.
        If (e.KeyCode = 13 Or e.KeyCode = 40) AndAlso Len(txtPorc.Text) > 0 Then
            Try
                txtPorc.Text = Format(CDec(txtPorc.Text), "##0.00").ToString
            Catch ex As Exception
            End Try
            txtPorc.Focus()
        End If

    End Sub

    Private Sub txtPorc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorc.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or (Char.IsControl(e.KeyChar)) Then
                e.Handled = False
            Else
                If e.KeyChar = "." Then
                    e.Handled = False
                Else
                    If e.KeyChar = "-" Then
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Turns the box into a clamped number. Unparseable text becomes 0.00, anything above 999.99 is
    ''' cut to 999.99, and negatives pass.
    ''' </summary>
    Private Sub txtPorc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPorc.LostFocus

        Try
            decPor = CDec(txtPorc.Text)
        Catch ex As Exception
            decPor = 0
        End Try
        If decPor > 999.99 Then
            decPor = 999.99
        End If
        txtPorc.Text = Format(decPor, "##0.00").ToString

    End Sub

    ''' <summary>
    ''' Relabels column 4 of the grid's first table style and Label20 for the chosen list, then
    ''' recomputes aVta, aDif and aPor from that list's stored price.
    ''' </summary>
    Private Sub cmbPre_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPre.SelectedIndexChanged

        If Not bLoad Then
            Select Case cmbPre.SelectedIndex
                Case 0
                    grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = "Lista  ."
                    Label20.Text = "Lista"
                    Asignar_Precio()
                Case 1
                    grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = "Reventa  ."
                    Label20.Text = "Reventa"
                    Asignar_Precio()
                Case 2
                    grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = "Especial  ."
                    Label20.Text = "Especial"
                    Asignar_Precio()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Recomputes every row, not only the visible ones, by clearing the row filter for the loop and
    ''' restoring it afterwards. The grid's current row is moved to each index because view rows are
    ''' read through CurrentRowIndex.
    ''' </summary>
    Private Sub Asignar_Precio()

        Dim bolCalcCto As Boolean = True
        Dim strFilAnt As String = davCdx.RowFilter

        davCdx.RowFilter = ""
        If davCdx.Count > 0 Then
            intMax = davCdx.Count
            Parametros_ProgressBar()
            For intI = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intI
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                PBar1.PerformStep()
                Try
                    strClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
                Catch ex As Exception
                    strClave = ""
                End Try
                ' The list in cmbPre picks the source price: index 0 aPve, 1 aPre, 2 aPes. A
                ' missing or null price becomes 0.
                Select Case cmbPre.SelectedIndex
                    Case 0
                        Try
                            decVta = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPve"))
                        Catch ex As Exception
                            decVta = 0
                        End Try
                    Case 1
                        Try
                            decVta = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPre"))
                        Catch ex As Exception
                            decVta = 0
                        End Try
                    Case 2
                        Try
                            decVta = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aPes"))
                        Catch ex As Exception
                            decVta = 0
                        End Try
                End Select
                decVta = Math.Round(decVta, 2)
                Try
                    decCto = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCto"))
                Catch ex As Exception
                    decCto = 0
                End Try
                decCto = Math.Round(decCto, 2)
                decDif = decVta - decCto
                If decVta = 0 Then
                    decPor = 0
                Else
                    ' Same percentage formulas, zero-price rule and 999.99 cap as txtPre_KeyDown.
                    Select Case chkPorVta.Checked
                        Case False
                            decPor = (decCto / decVta) * 100
                        Case bolCalcCto
                            decPor = ((decVta - decCto) / decVta) * 100
                    End Select
                    decPor = Math.Round(decPor, 2)
                End If

                If decPor > 999.99 Then
                    decPor = 999.99
                End If
                ' Only aVta, aDif and aPor change; nothing is written to the database here.
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aVta") = decVta
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aDif") = decDif
                davCdx.Item(grdCdx.CurrentRowIndex).Item("aPor") = decPor
            Next
            PBar1.Visible = False
            ' The loop leaves the grid on the last row, so it is moved back to the first.
            If grdCdx.CurrentRowIndex = -1 Then
            Else
                grdCdx.CurrentRowIndex = 0
                grdCdx.Select(grdCdx.CurrentRowIndex)
            End If
        End If
        davCdx.RowFilter = strFilAnt
        lblReg.Text = davCdx.Count.ToString

    End Sub

    ''' <summary>
    ''' Inverts the chosen percentage formula to get a new price for each row of the filtered view.
    ''' The price goes to the list picked in cmbPre, and every updated row gets the same rate from
    ''' txtTca. decPor must be set by the caller before this runs.
    ''' </summary>
    Private Sub Actualizar_Precios()

        Dim bolCalcCto As Boolean = True

        intK = 0
        Try
            decTca = CDec(txtTca.Text)
        Catch ex As Exception
            decTca = 1
        End Try
        If davCdx.Count > 0 Then
            intMax = davCdx.Count
            Parametros_ProgressBar()
            ' One connection stays open for the whole loop and is closed after the last row.
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            For intI = 0 To davCdx.Count - 1
                ' Unlike in Asignar_Precio, the filter stays on, so only the rows the user sees
                ' are repriced.
                grdCdx.CurrentRowIndex = intI
                grdCdx.UnSelect(grdCdx.CurrentRowIndex)
                PBar1.PerformStep()
                Try
                    strClave = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").ToString.Trim
                Catch ex As Exception
                    strClave = ""
                End Try
                Try
                    decCto = CDec(davCdx.Item(grdCdx.CurrentRowIndex).Item("aCto"))
                Catch ex As Exception
                    decCto = 0
                End Try
                decCto = Math.Round(decCto, 2)
                ' Rows with zero or negative cost are skipped; they keep their price and are not
                ' counted in intK.
                If decCto > 0 Then
                    Select Case chkPorVta.Checked
                        Case False
                            ' Example for a cost of 80.00: %Cto 80 gives 80 / 0.80 = 100.00, and
                            ' %Vta 20 gives 80 / (1 - 0.20) = 100.00.
                            decVta = decCto / (decPor / 100)
                        Case bolCalcCto
                            decVta = decCto / (1 - (decPor / 100))
                    End Select
                    decVta = Math.Round(decVta, 2)

                    Select Case cmbPre.SelectedIndex
                        Case 0
                            strDatos = "UPDATE OpeIns SET OpeIns_Pve = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
                        Case 1
                            strDatos = "UPDATE OpeIns SET OpeIns_Pre = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
                        Case 2
                            strDatos = "UPDATE OpeIns SET OpeIns_Pes = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
                    End Select
                    Try
                        cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
                        cmdDatos.Parameters.AddWithValue("@Vta", decVta)
                        cmdDatos.Parameters.AddWithValue("@Tca", decTca)
                        cmdDatos.Parameters.AddWithValue("@Cve", ValorStr(strClave))
                        cmdDatos.ExecuteNonQuery()
                        ' intK counts only rows whose UPDATE ran without an exception. Failures
                        ' are shown to the user, and the final message can report fewer than the
                        ' listed total.
                        intK = intK + 1
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    Finally
                        cmdDatos.Dispose()
                    End Try

                End If
            Next
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
            PBar1.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Writes decVta to the column of the current list, and decTca to OpeIns_Tca, for the row keyed
    ''' by strClave. The column name comes from one of three fixed statements, not from typed text.
    ''' </summary>
    Private Sub Grabar_Precio()

        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        Select Case cmbPre.SelectedIndex
            Case 0
                strDatos = "UPDATE OpeIns SET OpeIns_Pve = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
            Case 1
                strDatos = "UPDATE OpeIns SET OpeIns_Pre = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
            Case 2
                strDatos = "UPDATE OpeIns SET OpeIns_Pes = @Vta ,OpeIns_Tca = @Tca WHERE OpeIns_Cve = @Cve"
        End Select

        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Vta", decVta)
            cmdDatos.Parameters.AddWithValue("@Tca", decTca)
            cmdDatos.Parameters.AddWithValue("@Cve", ValorStr(strClave))
            ' Any database error is shown to the user; the grid row still keeps the new price.
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDatos.Dispose()
        End Try
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

    End Sub

    ''' <summary>
    ''' Refilters on every keystroke once loading is over.
    ''' </summary>
    Private Sub txtNom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNom.TextChanged
        If Not bLoad Then
            Procesa_grid()
        End If
    End Sub

    Private Sub Tool_Tip()

        ToolTip1.SetToolTip(chkPorVta, "Calcular en base a Porcentaje de Venta" + vbCr + "%Vta = ((Precio - Costo) / Precio) * 100" + vbCr + vbCr + "Calcular en base a Porcentaje de Costo" + vbCr + "%Cto = (Costo / Precio) * 100")

    End Sub

    ''' <summary>
    ''' Switches the labels and tooltips between cost and sale percentages. It does not recompute
    ''' aPor, which keeps the old mode until Asignar_Precio runs again.
    ''' </summary>
    Private Sub chkPorVta_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPorVta.CheckedChanged
        Dim bolCalcCto As Boolean = True
        Select Case chkPorVta.Checked
            Case False
                Por_Cto()
            Case bolCalcCto
                Por_Vta()
        End Select
    End Sub

    Private Sub Por_Cto()

        ToolTip1.SetToolTip(txtPorc, "Calcular en base a Porcentaje de Costo" + vbCr + "%Cto = (Costo / Precio) * 100")
        lblPor.Text = "%Cto"
        ToolTip1.SetToolTip(lblPor, "Calcular en base a Porcentaje de Costo" + vbCr + "%Cto = (Costo / Precio) * 100")
        lblPorcentaje.Text = "% Costo"
        ToolTip1.SetToolTip(lblPorcentaje, "Filtrar por márgenes de costo")
        ToolTip1.SetToolTip(cmbPorCto, "Porcentaje de costo")

    End Sub

    Private Sub Por_Vta()

        ToolTip1.SetToolTip(txtPorc, "Calcular en base a Porcentaje de Venta" + vbCr + "%Vta = ((Precio - Costo) / Precio) * 100")
        lblPor.Text = "%Vta"
        ToolTip1.SetToolTip(lblPor, "Calcular en base a Porcentaje de Venta" + vbCr + "%Vta = ((Precio - Costo) / Precio) * 100")
        lblPorcentaje.Text = "% Venta"
        ToolTip1.SetToolTip(lblPorcentaje, "Filtrar por márgenes de venta")
        ToolTip1.SetToolTip(cmbPorCto, "Porcentaje de venta")

    End Sub

    ''' <summary>
    ''' Appends to mMensaje a readable summary of the mode and active filters for the report title,
    ''' such as Precio de Lista  -  %Cto  -  GPO 003 followed by modNombreGrupo.
    ''' </summary>
    Private Sub Agregar_Filtros()

        If chkPorVta.Checked = False Then
            mMensaje = mMensaje + "  -  %Cto"
        Else
            mMensaje = mMensaje + "  -  %Vta"
        End If

        If txtGpo.Text <> "" Then
            mMensaje = mMensaje + "  -  GPO " + txtGpo.Text + " " + modNombreGrupo
        End If
        If cmbSigno.SelectedIndex <> 0 Then
            mMensaje = mMensaje + "  -  " & cmbSigno.SelectedItem & " " & cmbPorCto.SelectedItem
        End If
        If txtNom.Text <> "" Then
            mMensaje = mMensaje + "  -  " + txtNom.Text.Trim
        End If

    End Sub

    ''' <summary>
    ''' Enter or Down pads the typed code with leading zeros to three characters, for example 7
    ''' becomes 007. Len acts as a Boolean here, so any text counts as true.
    ''' </summary>
    Private Sub txtGpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGpo.KeyDown

        If e.KeyCode = 13 Or e.KeyCode = 40 Then
            If Len(txtGpo.Text) Then
                txtGpo.Text = StrDup(3 - Len(txtGpo.Text), "0") + txtGpo.Text
            Else
                txtGpo.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Group codes accept digits and control keys only.
    ''' </summary>
    Private Sub txtGpo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGpo.KeyPress

        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or (Char.IsControl(e.KeyChar)) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only a full-length code is looked up. If the group exists the grid is refiltered; otherwise
    ''' txtGpo gets an error mark and the filter stays as it was. Unlike the other filter handlers,
    ''' this one does not check bLoad.
    ''' </summary>
    Private Sub txtGpo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGpo.TextChanged

        If Len(txtGpo.Text) = txtGpo.MaxLength Then
            Leer_Grupo()
            If bolExisteGpo = True Then
                ErrorProv.SetError(txtGpo, "")
                Procesa_grid()
            Else
                Beep()
                ErrorProv.SetError(txtGpo, "No existe el grupo")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets bolExisteGpo when OpeGpo holds a row with the typed code. A blank code is sent as NULL
    ''' and matches nothing.
    ''' </summary>
    Private Sub Leer_Grupo()

        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = @Clave"
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            cmdGpo.Parameters.AddWithValue("@Clave", ValorStr(txtGpo.Text))
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read() Then
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        ' Sign, percentage and group are cleared here, before Inicializar_Filtros resets the rest.
        cmbSigno.SelectedIndex = 0
        cmbPorCto.SelectedIndex = 0
        txtGpo.Text = ""
        Inicializar_Registro()
        ' bLoad is False here, so each filter reset that changes a value fires its handler. The
        ' group reset does not, so the grid filter is rebuilt below. Changing cmbPre back to
        ' Lista also reprices the view.
        Inicializar_Filtros()
        Procesa_grid()
        ActivarInactivar_Insumo(False)

    End Sub

    ''' <summary>
    ''' Builds a title in mMensaje for the chosen list and hands the view to the report form. Only
    ''' the Lista title goes through Agregar_Filtros and so includes the margin and name filters;
    ''' the other two lists add only the mode and group.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        Try
            modRep = 77
            Select Case cmbPre.SelectedIndex
                Case 0
                    mMensaje = "Precio de Lista"
                    Agregar_Filtros()
                Case 1
                    mMensaje = "Precio de Reventa"
                    If chkPorVta.Checked = False Then
                        mMensaje = mMensaje + "  -  %Cto"
                    Else
                        mMensaje = mMensaje + "  -  %Vta"
                    End If
                    If txtGpo.Text <> "" Then
                        mMensaje = mMensaje + "  -  GPO " + txtGpo.Text + " " + modNombreGrupo
                    End If
                Case 2
                    mMensaje = "Precio Especial"
                    If chkPorVta.Checked = False Then
                        mMensaje = mMensaje + "  -  %Cto"
                    Else
                        mMensaje = mMensaje + "  -  %Vta"
                    End If
                    If txtGpo.Text <> "" Then
                        mMensaje = mMensaje + "  -  GPO " + txtGpo.Text + " " + modNombreGrupo
                    End If
            End Select


            ' The report gets the view itself, so it sees exactly the rows the current filter
            ' shows.
            modDataView = davCdx
            Dim ofrm As New frmFac_ImpReportes
            ofrm.ShowDialog()
            ofrm.Dispose()

            ' The security log entry is written after the report dialog closes. Any exception in
            ' this block is shown to the user.
            strTipo = "R"
            strActividad = "Reporte: Análisis de Precios."
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ACtualizarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ACtualizarToolStripButton.Click

        Try
            ' decPor is read fresh from txtPorc, because Actualizar_Precios divides by this field.
            decPor = CDec(txtPorc.Text)
        Catch ex As Exception
            decPor = 0
        End Try

        Beep()
        ' The prompt names the list and the filtered row count. No is the default button, so
        ' pressing Enter cancels.
        Respuesta = MessageBox.Show("Solicitó actualizar el precio de " + cmbPre.SelectedItem.ToString + vbCr + "de " + davCdx.Count.ToString + " Insumos" + vbCr + vbCr + "Confirmar...", "Actualizar precios...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            ' A percentage of zero or below, including unparseable text, is refused before any row
            ' is touched, as is 100 or more in %Vta mode. That keeps both divisions from dividing
            ' by zero.
            If decPor > 0 AndAlso (chkPorVta.Checked = False OrElse decPor < 100) Then
                ' After the writes, the grid is reloaded from the database, recalculated for the
                ' current list and refiltered, so the counts come from the fresh data.
                Cursor.Current = Cursors.WaitCursor
                ErrorProv.SetError(txtPorc, "")
                Actualizar_Precios()
                Exhibe_grid()
                Asignar_Precio()
                Procesa_grid()
                ' intK stays 0 when every row was skipped or failed, and then no summary is shown.
                If intK > 0 Then
                    Beep()
                    MessageBox.Show("Se actualizó el precio de " + intK.ToString + " de " + davCdx.Count.ToString + " insumos", "Fin de proceso...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Beep()
                ErrorProv.SetError(txtPorc, "Debe indicar el porcentaje de costo a actualizar...")
            End If
        End If


        Cursor.Current = Cursors.Default

    End Sub

End Class
