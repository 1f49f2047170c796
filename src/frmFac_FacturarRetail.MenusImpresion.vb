' Menu handlers for the retail invoicing form, plus the routine that saves and prints an invoice
' and the handlers that load groups, service sheets and budgets into the invoice grid. Most
' handlers follow one pattern: they set shared module fields such as modTip, modFac or modAut,
' open a lookup form with ShowDialog, then read the choice back from a shared key such as
' modClaveCli, modClaveIns, modClaveGpo, modClaveHoj or modClave. An empty key means the user
' picked nothing. Proceso_Imprimir runs these steps in order: date check, validations, payment
' dialog, save, report values, report dialog, activity log, then a reset for the next sale.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports System.Convert
Imports CrystalDecisions.Shared
Imports System.Text.Encoding
Imports System.Drawing.Color
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Drawing.Imaging
Imports ZXing


Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form


#Region "Eventos Controles"

    ''' <summary>
    ''' Selects report 10 and re-reads the folio. When character 64 of modVecFac is not "1" and
    ''' character 56 is "1", it checks that an authorized folio is still left. If none is left, the
    ''' form closes. The message shows mFeFol - 1 as the last authorized folio, so an mFeFol of 501
    ''' is shown as 500.
    ''' </summary>
    Private Sub mnuConFacRes_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles mnuConFacRes.Click
        modRep = 10
        modTip = 0
        modStaRep = 1
        modStaRep = 0

        Proceso_LeerFolio()
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Not Validar_FolioAutorizado() Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                            "Solicite nuevos folios al SAT." & Chr(13) & _
                            "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) & _
                            Chr(13) & "Se cerrará este proceso...", _
                            "No se permite facturar...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as mnuConFacRes_Click but selects report 15. Keep the two folio checks in
    ''' step when changing either one.
    ''' </summary>
    Private Sub mnuConFacDet_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles mnuConFacDet.Click
        modRep = 15
        modTip = 0
        modStaRep = 1
        modStaRep = 0

        Proceso_LeerFolio()
        If Mid(modVecFac, 64, 1) <> "1" Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Not Validar_FolioAutorizado() Then
                    Beep()
                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                            "Solicite nuevos folios al SAT." & Chr(13) & _
                            "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) & _
                            Chr(13) & "Se cerrará este proceso...", _
                            "No se permite facturar...", _
                            MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub mnuModFacCom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuModFacCom.Click
        Cursor.Current = Cursors.WaitCursor
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The lookup form leaves the chosen client key in modClaveCli. An empty key sends focus back
    ''' to txtCli and leaves its text unchanged.
    ''' </summary>
    Private Sub mncCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mncCli.Click
        'Referencia para mostrar la ventana de Consulta de Clientes:
        Dim frm As New frmFac_ConsultaClientes
        frm.ShowDialog()
        If modClaveCli = "" Then
            txtCli.Focus()
        Else
            txtCli.Text = modClaveCli
        End If
    End Sub

    Private Sub mnuAltCli_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltCli.Click
        'Referencia para mostrar las ventanas de Alta de Clientes:
        Dim frm As New frmFac_AltaClientes
        frm.ShowDialog()
        txtCli.Focus()
    End Sub

    ''' <summary>
    ''' Replaces the client with the public-sale client key held in modCliPub.
    ''' </summary>
    Private Sub mnuNotVta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotVta.Click
        txtCli.Text = modCliPub
    End Sub

    ''' <summary>
    ''' mImp is set to 6 before the dialog opens. The dialog returns the folio in modClaveFol and
    ''' the folio's owner in modClaveCli. The folio is copied into lblFolVta only when its owner
    ''' matches the client in txtCli. Otherwise lblFolVta is left as it was, and the error provider
    ''' names the real owner and modNomCli.
    ''' </summary>
    Private Sub mnuConFolVta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConFolVta.Click
        Cursor.Current = Cursors.WaitCursor
        'Instanciamos:
        Dim frm As New frmFac_ConFol
        mImp = 6
        frm.ShowDialog()
        'Validaciones de Resultado
        If modClaveFol = "" Then
            lblFolVta.Focus()
        ElseIf modClaveCli = txtCli.Text Then
            lblFolVta.Text = modClaveFol
            ErrorProv.SetError(lblFolVta, "")
        Else
            Beep()
            ErrorProv.SetError(lblFolVta, _
            "El folio de venta " & modClaveFol & " no pertenece a este cliente " & txtCli.Text & "." & Chr(13) & _
            "Pertenece al cliente " & modClaveCli & " " & modNomCli)
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' modComent holds the item type in its first character and the item key in the rest. For
    ''' example, "4ABC" gives type "4" and key "ABC". The caret is then placed at the end of lblIns
    ''' so the user can extend the description.
    ''' </summary>
    Private Sub mnuComent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuComent.Click
        'Exhibimos el tipo y la descripción:
        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)
        lblIns.Enabled = True
        'Exhibe los datos del insumo:
        Exhibe_FacEle()
        lblIns.Focus()
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub

    Private Sub mnuConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConIns.Click
        ' An empty type filters the lookup to type 4. Otherwise Val reads the typed value, so
        ' non-numeric text gives type 0.
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        'Referencia para mostrar la consulta de insumos:
        Dim frm As New frmFac_ConsultaInsumos
        frm.ShowDialog()
        If modClaveIns = "" Then
            txtIns.Focus()
        Else
            ' The chosen key is split the same way as modComent: first character is the type, the
            ' rest is the item key.
            txtTipIns.Text = Mid(modClaveIns, 1, 1)
            txtIns.Text = Mid(modClaveIns, 2)
        End If
    End Sub

    Private Sub mnuAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAltIns.Click
        'Referencia para mostrar ventanas de Alta de Insumos:
        Dim frm As New frmFac_AltaInsMp
        frm.ShowDialog()
        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Context-menu version of the item lookup. When nothing is chosen, focus goes to txtUpc if UPC
    ''' entry mode is checked. When an item is chosen, Registra_Upc runs right after the type and
    ''' key are filled in.
    ''' </summary>
    Private Sub mnsConIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnsConIns.Click
        If Len(txtTipIns.Text) = 0 Then
            modTip = 4
        Else
            modTip = Val(txtTipIns.Text)
        End If
        'Referencia para mostrar la consulta de insumos:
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

    Private Sub mnsAltIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnsAltIns.Click
        'Referencia para mostrar ventanas de Alta de Insumos:
        Dim frm As New frmFac_AltaInsMp
        frm.ShowDialog()
        Focus_Insumo()
    End Sub

#End Region

#Region "Mis Procedimientos"

    ''' <summary>
    ''' Saves and prints the current invoice. It returns early, before the payment dialog or any
    ''' save, if the date check or either validation fails.
    ''' </summary>
    Private Sub Proceso_Imprimir()
        'Nombre y Clave del cliente
        mCliCve = txtCli.Text

        Leer_ParametrosEmp()

        '11/04/14
        'Checamos si la fecha es mayor a la última fecha facturada.
        cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFec.Open()
        ' Finds the latest date among stored documents of type F or K. If the query or the
        ' conversion of its result fails, the check falls back to today's date.
        strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_Tip = " & _
        PreparaStr("F") & " OR OpeDoc_Tip = " & PreparaStr("K")
        cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
        Try
            datFecha = cmdFec.ExecuteScalar
        Catch ex As Exception
            datFecha = Today
        End Try
        cnnBDOpeFec.Close()
        cnnBDOpeFec.Dispose()

        ' The picker value keeps its time of day and is compared with a bare date. So an invoice
        ' dated on the same day as the last one passes. For example, with a last date of 10 March,
        ' 9 March is blocked and 10 March at any time is allowed.
        If dtpFec.Value < datFecha.Date Then
            MessageBox.Show("La fecha " & dtpFec.Value.ToShortDateString _
                            & " de la factura, es menor que " & Chr(13) & _
                            "la última fecha " & datFecha.Date.ToShortDateString & _
                            " facturada." & Chr(13) & _
                            "no se permite facturar...", "No autorizado...", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
            txtCli.Focus()
            Exit Sub
        End If
        If Not Validar_FacturasEnCero() Then
            Exit Sub
        End If

        'Validamos campos esenciales de la factura
        If Not Validar_CamposFac() Then
            Exit Sub
        End If

        '19/08/07
        mdecFpVta = decTotTot
        ' Reset so that the change shown at the end of this routine belongs only to this sale.
        mdecFpSal = 0
        ' The split payment (frmFac_ConPag) sets mdecFpSal to the sale total less what was paid.
        frmFormasPago.ShowDialog()

        'Grabamos los registros de la factura
        Proceso_Grabar()

        '05.SEP.07 Validación de campos para las sumas y REPORTE
        If radP.Checked = True Then
            modMoneda = "PESOS"
        Else
            modMoneda = "DOLARES"
        End If

        modDecIva = decTotIva
        ' A checked chkIva sends a 0 percent rate to the report. Otherwise the rate is parsed from
        ' lblIva, and unreadable text also gives 0.
        If chkIva.Checked = True Then
            modDecPorIva = 0
        Else
            Try
                modDecPorIva = (lblIva.Text)
            Catch exc As Exception
                modDecPorIva = 0
            End Try
        End If
        modStaRei = ""

        'Importante:En esta rutina pasamos Modificaciones a FacImpShape
        'para crear el segundo pdf. con el desglose Pedidos
        Asigna_TipMov()
        modClavePol = ""
        Carga_RegsFactura()

        'Si dblImporte es cero se va en modo TEXTO y no se exhibe en report en modo numerico
        modMensaje = txtMsg.Text
        ' Dollar invoices: after Convierte_a_Dolares, the subtotal and IVA are read back from the
        ' labels, with 0 if a label cannot be parsed. When character 34 of modVecFac is "0" and
        ' character 3 is "1", both are divided by the rate in decTca. For example, 1000 and 160 at
        ' a rate of 20 become 50 and 8. The total is rebuilt as their sum, 58, so it matches the
        ' printed parts.
        If radD.Checked = True Then
            Convierte_a_Dolares()
            Try
                decSub = lblSub.Text
            Catch ex As Exception
                decSub = 0
            End Try
            Try
                decTotIva = txtIva.Text
            Catch ex As Exception
                decTotIva = 0
            End Try
            '23/07/08 Convertimos la factura
            If Mid(modVecFac, 34, 1) = "0" Then
                If Mid(modVecFac, 3, 1) = "1" Then
                    decSub = decSub / decTca
                    decTotIva = decTotIva / decTca
                End If
            End If
            modDecIva = decTotIva
            '30/01/05
            'Colocamos el total como subtotal + iva
            ' Modificamoms para evitar centavos 20100827
            decTotTot = decSub + decTotIva

            ' The amount-in-words class takes the total and a currency letter, P or D. After
            ' Clase_ConvierteImporteAtexto, its text is read from Clase_StrImporte and then given
            ' the currency suffix.
            claImpTxt.Clase_DblImporte = decTotTot
            claImpTxt.Clase_StrImporte = ""
            If radP.Checked = True Then
                claImpTxt.Clase_StrMoneda = "P"
            Else
                claImpTxt.Clase_StrMoneda = "D"
            End If
            'Llamada a la clase de numeros a letras.
            claImpTxt.Clase_ConvierteImporteAtexto()
            If radP.Checked = True Then
                'Colocamos la moneda al importe en letras
                modImptxt = modImptxt & " M.N.)"
            Else
                'Colocamos la moneda al importe en letras
                modImptxt = modImptxt & " DLLS)"
            End If
            modImptxt = claImpTxt.Clase_StrImporte
            If radP.Checked = True Then
                'Colocamos la moneda al importe en letras
                modImptxt = modImptxt & " M.N.)"
            Else
                'Colocamos la moneda al importe en letras
                modImptxt = modImptxt & " DLLS)"
            End If
        End If

        modClavePol = strClavePol

        ' Going through Integer drops leading zeros, so a folio of "000123" becomes "123". A
        ' non-numeric folio throws here.
        mFeFol = CType(strFolio, Integer).ToString.Trim

        'Pasamos valores para Impresión del pdf. con codigo
        modRep = 37

        ' Este código trasladado aquí por Msg Th emisor
        strMsgAnt = modMensaje
        modMensaje = txtMsg.Text.Trim
        mFac = txtFac.Text.Trim
        mCli = lblCli.Text.Trim
        ' These shared values are assigned before the report form opens with modRep set to 37.
        ' modMensaje is saved beforehand in strMsgAnt and restored after the dialog closes.
        modDataView = davCdxIns
        mRei = "0"
        mMail = ""

        'Agregamos domicilio y número
        modDom = modDom & " " & modNum

        'Imprimir el pdf. con bar code
        Dim frm327 As New frmFac_ImpReportes
        frm327.ShowDialog()

        ' Msg Th emisor
        modMensaje = strMsgAnt

        ' Finishing the save and clearing the totals happen only after the report dialog has
        ' closed.
        Finalizar_grabar()
        Inicializar_Totales()
        Cursor.Current = Cursors.Default
        strTipo = "A"

        'Grabamos actividades
        If bolInter = False Then
            ' When bolInter is False, the log entry starts with "Modificación" and ends with the
            ' internet-problem note. A checked chkRfc adds "NoValRfc" after "Factura".
            If chkRfc.Checked = True Then
                strActividad = "Modificación: Factura NoValRfc " & txtFac.Text.Trim & " " & _
                               dtpFec.Value.ToShortDateString & " " & strRfc.Trim & _
                               " A:" & txtAlm.Text.Trim & ", S:" & _
                               lblSub.Text.Trim & " I:" & txtIva.Text.Trim & _
                               " T:" & lblTot.Text.Trim & ", " & _
                               txtCli.Text.Trim & "  " & lblCli.Text.Trim & ", " & strClavePol & _
                               "  -  Problemas con internet."
            Else
                strActividad = "Modificación: Factura " & txtFac.Text.Trim & " " & _
                               dtpFec.Value.ToShortDateString & " " & strRfc.Trim & _
                               " A:" & txtAlm.Text.Trim & ", S:" & _
                               lblSub.Text.Trim & " I:" & txtIva.Text.Trim & _
                               " T:" & lblTot.Text.Trim & ", " & _
                               txtCli.Text.Trim & "  " & lblCli.Text.Trim & ", " & strClavePol & _
                               "  -  Problemas con internet."
            End If
        Else
            ' When bolInter is True, the log entry starts with "Alta" and names the e-mail address
            ' in strEmail1.
            If chkRfc.Checked = True Then
                strActividad = "Alta: Factura NoValRfc " & txtFac.Text.Trim & " " & _
                               dtpFec.Value.ToShortDateString & " " & strRfc.Trim & _
                               " A:" & txtAlm.Text.Trim & ", S:" & _
                               lblSub.Text.Trim & " I:" & txtIva.Text.Trim & _
                               " T:" & lblTot.Text.Trim & ", " & _
                               txtCli.Text.Trim & "  " & lblCli.Text.Trim & ", " & strClavePol & _
                               "  -  Notificado por E-mail a " & strEmail1.Trim

            Else
                strActividad = "Alta: Factura " & txtFac.Text.Trim & " " & _
                               dtpFec.Value.ToShortDateString & " " & strRfc.Trim & _
                               " A:" & txtAlm.Text.Trim & ", S:" & _
                               lblSub.Text.Trim & " I:" & txtIva.Text.Trim & _
                               " T:" & lblTot.Text.Trim & ", " & _
                               txtCli.Text.Trim & "  " & lblCli.Text.Trim & ", " & strClavePol & _
                               "  -  Notificado por E-mail a " & strEmail1.Trim

            End If
        End If
        ' The log text is cut to its first 200 characters before Registra_seguridad stores it.
        If Len(strActividad) > 200 Then
            strActividad = Mid(strActividad, 1, 200)
        End If
        Registra_seguridad()
        ' Re-reads the folio and reloads the grid layout so the form is ready for the next sale.
        Proceso_LeerFolio()
        Carga_FormatoCdx()

        ' Reuses the total labels, in red, to show the change left in mdecFpSal. For example,
        ' 1234.5 is shown as "1,234.50" and 0 as "0.00".
        lblTitTotal.Visible = True
        lblTotal.Visible = True
        lblTitTotal.BackColor = Red
        lblTotal.BackColor = Red
        lblTitTotal.Text = "CAMBIO"
        ToolTip1.SetToolTip(lblTitTotal, "Total Cambio")
        lblTotal.Text = Format(mdecFpSal, "#,##0.00")

        'Pitamos
        Beep()
        'Cambio el cliente a NOTAS POR IMPRIMIR
        txtCli.Text = modCliPub
        txtUpc.Focus()
    End Sub

#End Region

#Region "Agrupaciones"
    ''' <summary>
    ''' The client must exist before a group can be loaded. If Leer_Cli reports no client, the error
    ''' is flagged on txtCli and nothing else happens. After a group is chosen, each of its items is
    ''' looked up and added to the grid with its quantity and discounted price.
    ''' </summary>
    Private Sub cmsConAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsConAgr.Click
        'Validar cliente
        Leer_Cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtCli, "")
        End If

        'Referencia para mostrar la consulta de agrupaciones:
        Dim frm As New frmFac_ConsultarAgrupaciones
        frm.ShowDialog()
        If modClaveGpo = "" Then
            Focus_Insumo()
        Else
            Leer_Grupo()
            Exhibe_Cdx3()
            '31.JUL.2007 Modificaciones de la agrupación
            If davCdx3.Count > 0 Then
                For intJ = 0 To davCdx3.Count - 1
                    ' The loop counts rows through the view davCdx3 but reads them by index from
                    ' table tblCdx3. Both must hold the same rows in the same order.
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    'Leemos los datos del insumo:
                    strClaveIns = dr4.Item("aIns")
                    decCan = dr4.Item("aCan")
                    Leer_Ins2()
                    'Si el insumo se encuentra 
                    If bolExisteIns = True Then
                        ' The item's discount percentage lowers the unit price. For example, 200
                        ' with decDsc at 15 gives 200 × 0.85 = 170. Items that Leer_Ins2 does not
                        ' find are skipped without a message.
                        decUni = decUni * (1 - (decDsc / 100))
                        '30.JUL.2007 Modificar para que se inserte en grid
                        Registra_EnGrid3()
                    End If
                Next
                'Agrego 30.JUL.2007
                'Inicializamos los campos dela tabla de insumos:
                Inicializar_Insumo()
                ' Once the group's lines are in the grid, the edit buttons are hidden and saving
                ' is enabled. When staCnx is "1" and the accounting accounts validate, an
                ' accounting entry is built for the invoice.
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)

                'For Contable
                If staCnx = "1" Then
                    If Validar_CtaContab_AlmCliPrv() Then
                        Crear_PolizaContab()
                    End If
                End If
            End If
            Focus_Insumo()
        End If
    End Sub
#End Region

    Private Sub mnsCom_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnsCom.Click
        ' Shows txtUpc only when UPC mode is unchecked. Then, like mnuComent_Click, it splits
        ' modComent into type and key and shows the item.
        If chkUpc.Checked = True Then
            txtUpc.Visible = False
        Else
            txtUpc.Visible = True
        End If
        'Exhibimos el tipo y la descripción:
        txtTipIns.Text = Mid(modComent, 1, 1)
        txtIns.Text = Mid(modComent, 2)

        lblIns.Enabled = True
        'Exhibe los datos del insumo:
        Exhibe_FacEle()
        lblIns.Focus()
        lblIns.SelectionStart = Len(lblIns.Text)
    End Sub

    ''' <summary>
    ''' modFac is 1 while the service-sheet lookup is open and goes back to 0 at the end in every
    ''' case. modPol goes from 0 to 1 once the sheet passes ValidaFactura and is read.
    ''' </summary>
    Private Sub mnuConHojSer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConHojSer.Click
        Cursor.Current = Cursors.WaitCursor
        modTip = 0
        modFac = 1
        'Integer en esta Form para modAut como Presupuestos
        modPol = 0
        'Referencia para mostrar la Consulta de Hojas de Servicio:
        Dim frm As New frmFac_ConsultarHojSer
        frm.ShowDialog()
        If modClaveHoj = "" Then
            Focus_Insumo()
        Else
            'Checamos tipo de movimiento
            If ValidaFactura() = True Then
                Leer_HojServ()
                modPol = 1
                Try
                    ' Only the first row of tabHse is used. Any error while reading it, or while
                    ' adding it to the grid, is shown in a message box.
                    dr7 = dasHse.Tables("tabHse").Rows(0)
                    txtCli.Text = dr7.Item("aCli")
                    txtHoj.Text = dr7.Item("aCve")
                    txtAge.Text = dr7.Item("aAse")
                    ' Left-pads the agent code with zeros to four characters, so "25" becomes
                    ' "0025".
                    txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text

                    'Leemos los datos del insumo:
                    strClaveIns = dr7.Item("aIns").trim
                    ' The description joins the service name and the work text, is trimmed, and is
                    ' cut to 250 characters.
                    strIns = dr7.Item("aNse").trim & " " & dr7.Item("aTra").trim
                    'Strings datos de la descripcion del Insumo
                    strIns = strIns.Trim
                    If Len(strIns.Trim) > 250 Then
                        strIns = Mid(strIns, 1, 250)
                    End If
                    lblIns.Text = strIns.Trim
                    ' A sheet becomes one line with quantity 1, unit "PZA", and its amount as both
                    ' unit price and extended price. If the amount cannot be read, it becomes 0.
                    decCan = 1
                    lblUni.Text = "PZA"
                    Try
                        decUni = dr7.Item("aImp")
                    Catch ex As Exception
                        decUni = 0
                    End Try
                    decExt = decUni

                    strTiv = txtTabIva.Text
                    'Trasldada antes del Registra_EnGrid() por Problema de Se limpia txtcant
                    bolNuevoCdx = True
                    ' A zero amount is not added to the grid. A message is shown instead.
                    If decExt <> 0 Then
                        Registra_EnGrid()
                        'For Contable
                        If staCnx = "1" Then
                            If Validar_CtaContab_AlmCliPrv() Then
                                Crear_PolizaContab()
                            End If
                        End If
                    Else
                        MessageBox.Show("La hoja de servicio tiene importe cero", _
                                        "No autorizada a facturar...", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)
                    End If
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString)
                End Try
                ' When the grid has lines, the item entry fields are cleared, the edit buttons are
                ' hidden and saving is enabled.
                If davCdx.Count > 0 Then
                    'Inicializamos los campos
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
    ''' modClave is cleared before the budget lookup so that cancelling leaves it empty. modAut is 1
    ''' only while the dialog is open. banOC and modFac stay 1 while the budget loads and go back to
    ''' 0 afterwards, and company parameters are then read again.
    ''' </summary>
    Private Sub mnuConPre_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConPre.Click
        Cursor.Current = Cursors.WaitCursor
        modTip = 0
        modFac = 1
        modAut = 1
        modClave = ""
        'Referencia para mostrar la Consulta de Presupuesto:
        Dim frm As New frmFac_ConsultarPresupuestos
        frm.ShowDialog()
        modAut = 0
        If modClave = "" Then
            Focus_Insumo()
        Else
            'Checamos tipo de movimiento
            If ValidaFactura() = True Then
                banOC = 1
                Proceso_CargarPresupuesto()
                ' An empty grid after Proceso_CargarPresupuesto means nothing is left to supply.
                ' In that case the form is reset through Iniciar, with the current invoice number
                ' kept in strFac.
                If davCdx.Count > 0 Then
                    'Inicializamos los campos
                    Inicializar_Insumo()
                    btnBorrar.Visible = False
                    btnGrabar.Visible = False
                    btnLimpiar.Visible = False
                    ActivarInactivar_Grabar(True)
                    Try
                        ' The order number is taken as six characters starting at position 5 of
                        ' the budget key. For example, "P001000045" gives "000045". It is also
                        ' copied into txtHoj when that field is empty.
                        lblOc.Text = Mid(modClave, 5, 6)
                    Catch ex As Exception
                        lblOc.Text = ""
                    End Try
                    If txtHoj.Text = "" Then
                        txtHoj.Text = lblOc.Text
                    End If

                    'For Contable
                    If staCnx = "1" Then
                        If Validar_CtaContab_AlmCliPrv() Then
                            Crear_PolizaContab()
                        End If
                    End If
                Else
                    MessageBox.Show("El presupuesto " & _
                                    Mid(modClave, 5, 6) & "," & Chr(13) & _
                                    "ya fue surtido totalmente.", _
                                    "Status", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    strFac = txtFac.Text
                    Iniciar()
                    txtFac.Focus()
                End If
            End If
        End If
        banOC = 0
        modFac = 0
        'Agregamos 29.may.2007
        Leer_ParametrosEmp()
        Focus_Insumo()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works the same way as cmsConAgr_Click, except that each group quantity is converted to
    ''' Decimal explicitly before the item is read.
    ''' </summary>
    Private Sub mnuConAgr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConAgr.Click
        'Validar cliente
        Leer_Cli()
        If bolExisteCli = False Then
            Beep()
            ErrorProv.SetError(txtCli, "No existe el cliente")
            txtCli.Focus()
            Exit Sub
        Else
            ErrorProv.SetError(txtCli, "")
        End If

        'Referencia para mostrar la consulta de agrupaciones:
        Dim frm As New frmFac_ConsultarAgrupaciones
        frm.ShowDialog()
        If modClaveGpo = "" Then
            Focus_Insumo()
        Else
            Leer_Grupo()
            Exhibe_Cdx3()
            '31.JUL.2007 Modificaciones de la agrupación
            If davCdx3.Count > 0 Then
                For intJ = 0 To davCdx3.Count - 1
                    '31.JUL.2007
                    dr4 = dasCdx3.Tables("tblCdx3").Rows(intJ)
                    'Leemos los datos del insumo:
                    strClaveIns = dr4.Item("aIns")
                    decCan = CType(dr4.Item("aCan"), Decimal)
                    Leer_Ins2()
                    'Si el insumo se encuentra 
                    If bolExisteIns = True Then
                        decUni = decUni * (1 - (decDsc / 100))
                        '30.JUL.2007 Modificar para que se inserte en grid
                        Registra_EnGrid3()
                    End If
                Next

                'Inicializamos los campos dela tabla de insumos:
                Inicializar_Insumo()
                btnBorrar.Visible = False
                btnGrabar.Visible = False
                btnLimpiar.Visible = False
                ActivarInactivar_Grabar(True)

                'For Contable
                If staCnx = "1" Then
                    If Validar_CtaContab_AlmCliPrv() Then
                        Crear_PolizaContab()
                    End If
                End If
            End If
            Focus_Insumo()
        End If
    End Sub


End Class
