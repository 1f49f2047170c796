' Menu handlers for the invoicing form. Most open a lookup or creation dialog modally, then read
' the shared module-level key that the dialog left behind (modClaveAlm, modClaveCli, modClaveHoj
' and others), where an empty string means nothing was chosen. On a choice they copy the key into
' the matching text box and call the form's loaders. Context flags such as modFac, modAut, mNotVta
' and banOC are set before a dialog or load and cleared afterwards. The service-sheet, budget and
' grouping handlers add lines to the grid, hide Borrar/Grabar/Limpiar and enable saving, and build
' an accounting policy when staCnx is "1" and the accounts validate.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills dasHse table "tabHse" with the vwHse rows whose aCve equals modClaveHoj, and points
    ''' datHse and davHse at that table. Any exception is shown in a message box, not rethrown. The
    ''' Finally block runs on success and on failure, closing and disposing the connection and
    ''' disposing the adapter and dataset.
    ''' </summary>
    Private Sub Leer_NotaVta()
        Try
            cnnBDPolHse.ConnectionString = modstrcnnBDPol
            cnnBDPolHse.Open()
            strHse = "SELECT * FROM vwHse " & _
                     "WHERE aCve = @aCve"
            dapHse.SelectCommand = New SqlClient.SqlCommand(strHse, cnnBDPolHse)
            ' A Nothing modClaveHoj is sent as an empty string, so the query matches rows whose
            ' aCve is '' rather than passing a null parameter.
            dapHse.SelectCommand.Parameters.AddWithValue("@aCve", If(modClaveHoj, ""))
            dasHse = New DataSet
            dapHse.Fill(dasHse, "tabHse")
            datHse = dasHse.Tables("tabHse")
            If Not dasHse Is Nothing Then
                davHse = New DataView
                davHse = dasHse.Tables("tabHse").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapHse.Dispose()
            dasHse.Dispose()
            cnnBDPolHse.Close()
            cnnBDPolHse.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' An empty modClaveAlm after the dialog closes means no warehouse was picked, so focus returns
    ''' to txtAlm. Otherwise the key is processed and focus moves on to the VAT table field.
    ''' </summary>
    Private Sub mnuConAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAlm.Click
        Dim frm As New frmFac_ConsultaAlmacen
        frm.ShowDialog()
        If modClaveAlm = "" Then
            txtAlm.Focus()
        Else
            txtAlm.Text = modClaveAlm
            ' Proceso_claveAlm runs after txtAlm.Text is assigned, so it works on the chosen key.
            Me.Proceso_claveAlm()
            txtTabIva.Focus()
        End If
    End Sub

    Private Sub mnuAltAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAlm.Click
        Dim frm As New frmFac_AltaAmacen
        frm.ShowDialog()
        txtAlm.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup pattern for sales agents. The chosen key also becomes the current agent in
    ''' strAgente.
    ''' </summary>
    Private Sub mnuConAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAge.Click
        Dim objCon As New frmFac_ConsultarAgentes
        objCon.ShowDialog()
        If modClaveAge = "" Then
            txtAge.Focus()
        Else
            txtAge.Text = modClaveAge
            ' Left-pads the agent key with zeros to four characters, so "7" becomes "0007". The
            ' key must be at most four characters, because StrDup needs a count that is not
            ' negative.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") + txtAge.Text
            Me.Leer_Agente()
            ' strAgente is taken after padding, so it holds the four-character form.
            strAgente = txtAge.Text
            txtHoj.Focus()
        End If
    End Sub

    Private Sub mnuAltAge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltAge.Click
        Dim frm As New frmFac_AltaAgente
        frm.ShowDialog()
        txtAge.Focus()
    End Sub

    ''' <summary>
    ''' An empty modClaveIva keeps focus on the VAT table field. Otherwise the table is loaded with
    ''' Leer_Iva and focus moves to txtTca.
    ''' </summary>
    Private Sub mnuConIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIva.Click
        Dim frm As New frmFac_ConsultarIvas
        frm.ShowDialog()
        If modClaveIva = "" Then
            txtTabIva.Focus()
        Else
            txtTabIva.Text = modClaveIva
            Call Leer_Iva()
            txtTca.Focus()
        End If
    End Sub

    Private Sub mnuAltIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIva.Click
        Dim frm As New frmFac_AltaIva
        frm.ShowDialog()
        txtTabIva.Focus()
    End Sub

    ''' <summary>
    ''' Sets report code 10 and type 0, then reads the folio. The authorised-folio check runs only
    ''' when character 64 of modVecFac is not "1" and character 56 is "1".
    ''' </summary>
    Private Sub mnuConFacRes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFacRes.Click
        modRep = 10
        modTip = 0
        modStaRep = 1
        modStaRep = 0
        Call Proceso_LeerFolio()
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    ' "-" binds tighter than "&", so mFeFol - 1 is computed before concatenation.
                    ' With mFeFol at 501 the message shows 500.
                    MessageBox.Show("Ya no hay folios disponibles. " & vbCr & _
                                    "Solicite nuevos folios al SAT." & vbCr & _
                                    "Ultimo folio autorizado: " & mFeFol - 1 & vbCr & vbCr & _
                                    "Se cerrará este proceso...", "No se permite facturar...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' The form is closed and the handler returns at once, so nothing else runs
                    ' once the folio check has failed.
                    Me.Close()
                    Return
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same folio check as mnuConFacRes_Click, but with report code 15.
    ''' </summary>
    Private Sub mnuConFacDet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFacDet.Click
        modRep = 15
        modTip = 0
        modStaRep = 1
        modStaRep = 0
        Call Proceso_LeerFolio()
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Validar_FolioAutorizado() = False Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & vbCr & _
                                    "Solicite nuevos folios al SAT." & vbCr & _
                                    "Ultimo folio autorizado: " & mFeFol - 1 & vbCr & vbCr & _
                                    "Se cerrará este proceso...", "No se permite facturar...", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                    Return
                End If
            End If
        End If
    End Sub

    Private Sub mnuModFacCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuModFacCom.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' An empty modClaveCli after the dialog keeps focus on txtCli.
    ''' </summary>
    Private Sub mncCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncCli.Click
        Dim frm As New frmFac_ConsultaClientes
        frm.ShowDialog()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            ' bolActCmb is cleared before txtCli.Text changes, so any code that reads the flag
            ' while the client key changes sees False.
            bolActCmb = False
            txtCli.Text = modClaveCli
        End If
    End Sub

    Private Sub mnuAltCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltCli.Click
        bolActCmb = False
        Dim frm As New frmFac_AltaClientes
        frm.ShowDialog()
        txtCli.Focus()
    End Sub

    Private Sub mnuNotVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotVta.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_FacturarRetail
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuNotaCredito_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNotaCredito.Click
        Nota_Credito()
    End Sub

    ''' <summary>
    ''' mNotVta is 1 only while frmFac_ManCancFac is open and goes back to 0 once it closes. The
    ''' folio chosen there arrives in modClaveFol.
    ''' </summary>
    Private Sub ConNotVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConNotVta.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_ManCancFac
        mNotVta = 1
        frm.ShowDialog()
        mNotVta = 0
        If modClaveFol = "" Then
            txtNotVta.Focus()
        Else
            txtNotVta.Text = modClaveFol
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuConFolVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConFolVta.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_ConFol

        ' mImp is set to 6 before frmFac_ConFol opens.
        mImp = 6
        frm.ShowDialog()

        ' A folio is accepted only if the client the dialog returned in modClaveCli matches
        ' txtCli. Otherwise lblFolVta stays unchanged and the error provider names the folio's
        ' real client.
        If modClaveFol = "" Then
            lblFolVta.Focus()
        ElseIf modClaveCli = txtCli.Text Then
            lblFolVta.Text = modClaveFol
            ErrorProv.SetError(lblFolVta, "")
        Else
            Beep()
            ErrorProv.SetError(lblFolVta, "El folio de venta " & modClaveFol & " no pertenece a este cliente " & txtCli.Text & "." & vbCr & _
                                          "Pertenece al cliente " & modClaveCli & " " & modNomCli)
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Splits modComent into its first character (item type) and the rest (item key); for example
    ''' "4ABC" gives "4" and "ABC". The description field is then enabled and the caret placed at
    ''' the end of its text.
    ''' </summary>
    Private Sub mnuComent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComent.Click
        'Comentario 
        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)
        lblIns.Enabled = True
        Exhibe_FacEle()
        lblIns.Focus()
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub
    Private Sub mnuConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' The type sent to the item lookup defaults to 4 when txtTipIns is blank. Val turns
        ' non-numeric text into 0.
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The returned modClaveIns is split the same way as modComent: the first character is
            ' the type and the rest is the key.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        Dim frm As New frmFac_AltaInsMp
        frm.ShowDialog()
        Me.Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Context-menu version of the item lookup. With no choice, focus goes to the UPC box or the
    ''' key box depending on chkUpc. With a choice, Registra_Upc runs after both fields are filled.
    ''' </summary>
    Private Sub mnsConIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsConIns.Click
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        If modClaveIns = "" Then
            If chkUpc.Checked = False Then
                txtIns.Focus()
            Else
                txtUpc.Focus()
            End If
        Else
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
            Registra_Upc()
        End If


    End Sub

    Private Sub mnsAltIns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsAltIns.Click
        Dim frm As New frmFac_AltaInsMp
        frm.ShowDialog()
        Me.Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Adds a whole grouping to the grid. The client must exist first; otherwise the error provider
    ''' flags txtCli and no dialog opens.
    ''' </summary>
    Private Sub cmsConAgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsConAgr.Click

        Leer_Cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
        Else
            ErrorProv.SetError(txtCli, "")
            Dim frm As New frmFac_ConsultarAgrupaciones
            frm.ShowDialog()
            If modClaveGpo = "" Then
                Focus_Insumo()
            Else
                Leer_Grupo()
                Exhibe_Cdx3()
                If davCdx3.Count > 0 Then
                    ' Each grouping row supplies an item key (aIns) and a quantity (aCan). A row
                    ' is added to the grid only when Leer_Ins2 reports that the item exists.
                    For intJ = 0 To davCdx3.Count - 1
                        dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                        strClaveIns = dr4.Item("aIns")
                        decCan = dr4.Item("aCan")
                        Leer_Ins2()
                        If bolExisteIns = True Then
                            ' Applies the percentage discount to the unit price: a price of 200
                            ' with decDsc = 15 becomes 200 × 0.85 = 170.
                            decUni = decUni * (1 - decDsc / 100)
                            Registra_EnGrid3()
                        End If
                    Next
                    ' After loading, the item inputs are reset, the Borrar/Grabar/Limpiar buttons
                    ' are hidden and saving is enabled.
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    btnLimpiar.Visible = False
                    ActivarInactivar_Grabar(True)
                    ' The accounting policy is built only when staCnx is "1" and
                    ' Validar_CtaContab_AlmCliPrv returns True.
                    If staCnx = "1" Then
                        If Validar_CtaContab_AlmCliPrv() = True Then
                            Crear_PolizaContab()
                        End If
                    End If
                End If
                Focus_Insumo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows txtUpc only while chkUpc is unchecked, then fills the type and key from modComent as
    ''' mnuComent_Click does.
    ''' </summary>
    Private Sub mnsCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsCom.Click
        If chkUpc.Checked = True Then
            txtUpc.Visible = False
        Else
            txtUpc.Visible = True
        End If

        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)
        lblIns.Enabled = True
        Exhibe_FacEle()
        lblIns.Focus()
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub

    ''' <summary>
    ''' Builds one grid line from a service sheet. modFac is 1 during the process and is reset to 0
    ''' at the end whatever the outcome. modPol goes from 0 to 1 once the sheet has been read.
    ''' </summary>
    Private Sub mnuConHojSer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConHojSer.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        modTip = 0
        modFac = 1
        modPol = 0
        Dim frm As New frmFac_ConsultarHojSer
        frm.ShowDialog()
        If modClaveHoj = "" Then
            Focus_Insumo()
        Else
            If ValidaFactura() = True Then

                Leer_HojServ()
                modPol = 1
                Try
                    ' Only the first row of tabHse is used. If it is missing or a field read
                    ' fails, the inner Catch shows the message and no line is added.
                    dr7 = dasHse.Tables("tabHse").Rows(0)
                    txtCli.Text = dr7.Item("aCli")

                    txtHoj.Text = dr7.Item("aCve")
                    txtAge.Text = dr7.Item("aAse")

                    ' Pads the adviser key to four characters, as in mnuConAge_Click.
                    txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") + txtAge.Text
                    strAgente = txtAge.Text

                    strClaveIns = dr7.Item("aIns").trim
                    Leer_Ins()
                    ' strClaveIns is assigned again after Leer_Ins, so afterwards it holds the
                    ' trimmed aIns value whatever Leer_Ins left in it.
                    strClaveIns = dr7.Item("aIns").trim
                    ' The line description joins aNse and aTra with a space and is cut to 250
                    ' characters.
                    strIns = dr7.Item("aNse").trim & " " & dr7.Item("aTra").trim
                    strIns = strIns.Trim
                    If Len(strIns.Trim) > 250 Then
                        strIns = Mid(strIns, 1, 250)
                    End If
                    lblIns.Text = strIns.Trim

                    ' A service sheet always becomes a single line with quantity 1, unit "PZA" and
                    ' the sheet's amount as both price and extended total.
                    decCan = 1
                    'Unidad
                    lblUni.Text = "PZA"
                    Try
                        decUni = dr7.Item("aImp")
                    Catch ex1 As Exception
                        ' An aImp value that cannot be converted gives a price of 0, which the
                        ' zero check below then rejects.
                        decUni = 0
                    End Try
                    decExt = decUni
                    strTiv = txtTabIva.Text
                    ' The VAT table comes from txtTabIva unless the modVecFac settings call for
                    ' Leer_TablaIva. When character 107 is "1", that happens only if strZonFro is
                    ' "1"; otherwise it depends on character 3.
                    If Mid(modVecFac, 107, 1) = "1" Then
                        If strZonFro = "1" Then
                            Leer_TablaIva()
                            strTiv = strTablaIva
                        End If
                    Else
                        If Mid(modVecFac, 3, 1) = "1" Then
                            Leer_TablaIva()
                            strTiv = strTablaIva
                        End If
                    End If
                    bolNuevoCdx = True
                    ' A sheet with a zero amount is reported and not added to the grid.
                    If decExt <> 0 Then
                        Registra_EnGrid()

                        If staCnx = "1" Then
                            If Validar_CtaContab_AlmCliPrv() = True Then
                                Crear_PolizaContab()
                            End If

                        End If
                    Else
                        MessageBox.Show("La hoja de servicio tiene importe cero", "No autorizada a facturar...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString())
                End Try

                ' The buttons are locked and saving is enabled only when the grid view davCdx
                ' holds at least one line.
                If davCdx.Count > 0 Then
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    btnLimpiar.Visible = False

                    ActivarInactivar_Grabar(True)

                End If

            End If
        End If
        modFac = 0
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Loads a budget into the invoice. modClave is cleared beforehand so that an empty value
    ''' afterwards means the dialog returned nothing. modAut is 1 only while the dialog is open.
    ''' </summary>
    Private Sub mnuConPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPre.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        modTip = 0
        modFac = 1
        modAut = 1
        modClave = ""
        Dim frm As New frmFac_ConsultarPresupuestos
        frm.ShowDialog()
        modAut = 0
        If modClave = "" Then
            Focus_Insumo()
        Else
            If ValidaFactura() = True Then
                ' banOC and bolPre are set around Proceso_CargarPresupuesto. bolPre is cleared
                ' right after it; banOC and modFac are cleared at the end of the handler.
                banOC = 1

                bolPre = True

                Proceso_CargarPresupuesto()
                bolPre = False

                If davCdx.Count > 0 Then
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    btnLimpiar.Visible = False
                    ActivarInactivar_Grabar(True)
                    fraOc.Visible = True
                    Try
                        ' Characters 5 to 10 of modClave are shown as the budget number;
                        ' "ABCD123456" gives "123456". The same value fills txtHoj when it is
                        ' empty.
                        lblOc.Text = Mid(modClave, 5, 6)
                    Catch ex As Exception
                        lblOc.Text = ""
                    End Try
                    If txtHoj.Text = "" Then
                        txtHoj.Text = lblOc.Text
                    End If

                    If staCnx = "1" Then
                        If Validar_CtaContab_AlmCliPrv() = True Then
                            Crear_PolizaContab()
                        End If

                    End If
                Else
                    ' If the budget adds no lines, it is reported as fully supplied and the form
                    ' is restarted with Iniciar, keeping the current invoice number in strFac.
                    MessageBox.Show("El presupuesto " & Mid(modClave, 5, 6) & "," & vbCr & _
                                                    "ya fue surtido totalmente.", _
                                                    "Status", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.strFac = Me.txtFac.Text
                    Me.Iniciar()
                    Me.txtFac.Focus()
                End If
            End If
        End If
        banOC = 0
        modFac = 0
        ' Company parameters are reloaded on every path, after the flags are cleared.
        Call Leer_ParametrosEmp()
        Me.Focus_Insumo()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same grouping load as cmsConAgr_Click, plus a call to Verificar_Impresion once a grouping
    ''' has been chosen.
    ''' </summary>
    Private Sub mnuConAgr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConAgr.Click
        Leer_Cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
        Else
            ErrorProv.SetError(txtCli, "")
            Dim frm As New frmFac_ConsultarAgrupaciones
            frm.ShowDialog()
            If modClaveGpo = "" Then
                Focus_Insumo()
            Else
                Leer_Grupo()
                Exhibe_Cdx3()
                If davCdx3.Count > 0 Then
                    For intJ = 0 To davCdx3.Count - 1
                        dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                        strClaveIns = dr4.Item("aIns")
                        decCan = dr4.Item("aCan")
                        Leer_Ins2()
                        If bolExisteIns = True Then
                            decUni = decUni * (1 - decDsc / 100)
                            Registra_EnGrid3()
                        End If
                    Next
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    btnLimpiar.Visible = False
                    ActivarInactivar_Grabar(True)
                    If staCnx = "1" Then
                        If Validar_CtaContab_AlmCliPrv() = True Then
                            Crear_PolizaContab()
                        End If

                    End If
                End If
                Verificar_Impresion()
                Focus_Insumo()
            End If
        End If
    End Sub

    Private Sub mnuConSer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConSer.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_ConsultarSeries
        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If modClaveSerie = "" Then
            lblIns.Focus()
            Return
        Else
            ' The customs office is set to the fixed value "MEXICALI BC", replacing any value
            ' already in modAduImpX.
            modAduImpX = "MEXICALI BC"

            strNumSer = modClaveSerie.Trim
            strNumPed = modPedImpX.Trim
            strFecPed = modFecImpX.Trim
            Try
                ' The import date is normalised to yyyy-MM-dd. CDate parses it with the current
                ' culture, and text it cannot parse leaves the date empty.
                Dim datFecPed As Date = CDate(strFecPed)
                strFecPed = Format(datFecPed.Date, "yyyy-MM-dd")
            Catch ex As Exception
                strFecPed = ""
            End Try
            strAduPed = modAduImpX.Trim
            ' When character 96 of modVecFac is "1", only the serial and "Pedimento <number>" are
            ' appended. Otherwise "Ped <number> - <date> - <office>" is appended.
            If Mid(modVecFac, 96, 1) = "1" Then
                strLblInsAnt = lblIns.Text.Trim + ". " + strNumSer + ". " + "Pedimento" + " " + strNumPed.Trim
            Else
                strLblInsAnt = lblIns.Text.Trim + ". " + strNumSer + ". " + "Ped" + " " + strNumPed.Trim + " - " + strFecPed.Trim + " - " + strAduPed.Trim
            End If
            Me.Verifica_PedFe()
            ' Text longer than 250 characters is cut to 250, and the error provider warns about
            ' the cut. A shorter text clears the warning.
            If Len(strLblInsAnt) > 250 Then
                strLblInsAnt = Mid(strLblInsAnt, 1, 250)
                ErrorProv.SetError(lblIns, "Texto truncado.  Excede los 250 caracteres")
            Else
                ErrorProv.SetError(lblIns, "")
            End If
            ' Asigna_Ped runs before lblIns is updated and records the same number, date and
            ' office in the per-line arrays.
            Asigna_Ped()
            lblIns.Text = strLblInsAnt
            lblIns.Focus()
            lblIns.SelectionStart = Len(lblIns.Text)
        End If
    End Sub

    ''' <summary>
    ''' Appends customs-entry data chosen from the pedimento list. If Leer_Pedimento reports no such
    ''' entry, lblIns is left unchanged.
    ''' </summary>
    Private Sub mnuConPed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConPed.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmFac_ConsultarPedimentos

        frm.ShowDialog()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        If modClavePedimento = "" Then
            lblIns.Focus()
        Else
            Leer_Pedimento()
            If Not bolExistePed Then
                lblIns.Focus()
                Exit Sub
            End If
            ' Unlike the serial path, this always uses the long "Ped <number> - <date> - <office>"
            ' form, built from the values present after Leer_Pedimento.
            strLblInsAnt = lblIns.Text.Trim + ". " + "Ped" + " " + strNumPed + " - " + strFecPed + " - " + strAduPed
            Verifica_PedFe()
            If Len(strLblInsAnt) > 250 Then
                strLblInsAnt = Mid(strLblInsAnt, 1, 250)
                ErrorProv.SetError(lblIns, "Texto truncado.  Excede los 250 caracteres")
            Else
                ErrorProv.SetError(lblIns, "")
            End If
            Asigna_Ped()
            lblIns.Text = strLblInsAnt
            lblIns.Focus()
            lblIns.SelectionStart = Len(lblIns.Text)
        End If
    End Sub
    ''' <summary>
    ''' Records the current customs entry in slot intPos of the parallel arrays Ped, Fec and Adu, so
    ''' intPos must be a valid index for all three. The date is stored as yyyy-MM-dd, or as empty
    ''' when it cannot be parsed.
    ''' </summary>
    Private Sub Asigna_Ped()
        Try
            strFecFe = Format(CDate(strFecPed).Date, "yyyy-MM-dd")
        Catch ex As Exception
            strFecFe = ""
        End Try

        ' Only Ped's slot decides between starting a list and appending to one, so the three slots
        ' grow together. With Ped(2) = "111", adding "222" gives "111,222", and Fec and Adu each
        ' gain one comma-separated entry, even an empty one.
        If Len(Ped(intPos)) > 0 Then
            Ped(intPos) = Ped(intPos) + "," + strNumPed.Trim
            Fec(intPos) = Fec(intPos) + "," + strFecFe.Trim
            Adu(intPos) = Adu(intPos) + "," + strAduPed.Trim
        Else
            Ped(intPos) = strNumPed.Trim
            Fec(intPos) = strFecFe.Trim
            Adu(intPos) = strAduPed.Trim
        End If

    End Sub

End Class
