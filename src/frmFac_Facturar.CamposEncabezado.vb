' Handles the header fields of the invoicing form: warehouse, sale note, client, VAT table,
' exchange rate, currency, date, order and agent. It also loads a stored document's movement lines
' into davCdxIns. Code fields accept only digits in their key filters, and Return or Down
' left-pads them with zeros to a fixed width. Most TextChanged lookups run only when bLoad is
' False and the text reaches its expected length. Many handlers end by rebuilding the accounting
' entry with Crear_PolizaContab, but only when staCnx is "1" and the grid view davCdx has rows.
' Behaviour switches on single characters of modVecFac, read by position with Mid.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Xml ' Para timbrar
Imports System.ServiceModel ' Para Timbrar
Imports System.Net.Mail ' Para enviar correos electronicos
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text 'para imprimir
Imports System.Drawing.Text

Imports iTextSharp.text.Paragraph
Imports iTextSharp.text.BaseColor
Imports iTextSharp.text.pdf.PdfContentByte

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.util.collections
Imports System.util
Imports System.Net.Mime.MediaTypeNames

Imports System.util.SortedList
Imports System.ComponentModel ' Para pasar el archivo xls a la grid 

Imports com.google.zxing

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads every movement row whose OpeMov_Cve matches strClave, joined with its item, document,
    ''' provider, city, cost centre and import records, into table "tabCdxIns", and exposes it
    ''' through davCdxIns. On any error the message is shown and davCdxIns is left as it was.
    ''' </summary>
    Private Sub Carga_RegsFactura()
        Try

            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()

            ' aExt and aExc are computed per row as quantity times price and quantity times cost:
            ' a quantity of 3 at price 12.50 gives aExt 37.50. The columns built from '-', zero
            ' literals and CAST('' AS Image) hold no stored data. They only give the result table
            ' those columns, with a type, to be filled in later. OpeDoc is the right side of its
            ' join with OpeCc, so a document with no matching cost centre keeps its rows with a
            ' null aCc.
            strCdxIns = "SELECT OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, " & _
                        "OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, OpeIns.OpeIns_Uco AS aUco, " & _
                        "OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * " & _
                        "OpeMov.OpeMov_Uni AS aExt, OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, " & _
                        "OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, " & _
                        "OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, OpeDoc.OpeDoc_Tip AS aTip, " & _
                        "OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, " & _
                        "OpeMov.OpeMov_Iva AS aIva, OpePrv.OpePrv_Rfc AS aRfc, " & _
                        "OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, " & _
                        "OpePrv.OpePrv_Cp AS aCp, OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, " & _
                        "OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " & _
                        "MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, " & _
                        "OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, OpeDoc.OpeDoc_Hoj AS aHoj, " & _
                        "OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, " & _
                        "OpeDoc.OpeDoc_Ped AS aDPed, OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, " & _
                        "OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, " & _
                        "OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, " & _
                        "OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
                        "OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, " & _
                        "OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, OpeDoc.OpeDoc_Uuid AS aUuid, " & _
                        "OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, " & _
                        "OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, OpeDoc.OpeDoc_SelloSat AS aSelloSat, " & _
                        "OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, " & _
                        "OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, " & _
                        "'-' AS aDesCveSat, '-' AS aDesUniSat, " & _
                        "'-' AS aTraslados, '-' AS aBase, " & _
                        "'-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, " & _
                        "0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, " & _
                        "0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, " & _
                        "OpeDoc.OpeDoc_RetIsr AS aRetIsr, OpeDoc.OpeDoc_RetIva AS aRetIva, " & _
                        "0.0000 AS aIeps, OpeDoc.OpeDoc_Ies AS aIepsDoc, " & _
                        "OpeIns.OpeIns_Uem AS aUem, OpeIns.OpeIns_Emp AS aFem, " & _
                        "0.00 AS aPorDsc, 0.00 AS aPreLis, '-' AS aDesDsc " & _
                        "FROM OpePrv " & _
                        "RIGHT OUTER JOIN OpeMov LEFT OUTER JOIN OpeIns " & _
                        "ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed " & _
                        "ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc " & _
                        "RIGHT OUTER JOIN OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc " & _
                        "ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve " & _
                        "ON OpePrv.OpePrv_Cve = OpeDoc.OpeDoc_Num LEFT OUTER JOIN OpeCiu " & _
                        "ON OpePrv.OpePrv_Ciu = OpeCiu.OpeCiu_Cve " & _
                        "WHERE OpeMov.OpeMov_Cve = " & PreparaStr(strClave)

            dapCdxIns.SelectCommand = New SqlClient.SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
            datCdxIns = dasCdxIns.Tables("tabCdxIns")
            If IsNothing(dasCdxIns) = False Then
                davCdxIns = New DataView
                ' The view is the table's DefaultView, so it sees the same rows that datCdxIns
                ' holds.
                davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This cleanup runs whether or not the fill succeeded, so the connection is closed on
            ' both paths.
            dapCdxIns.Dispose()
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected grid row and recalculates both totals. It resets item entry and
    ''' rebuilds the accounting entry when the account check passes. It then shifts the pedimento,
    ''' date and customs arrays so they stay in step with the remaining rows.
    ''' </summary>
    Private Sub btnBorrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBorrar.Click
        If grdCdx.CurrentRowIndex <> -1 Then
            davCdx.Delete(grdCdx.CurrentRowIndex)
            Calcula_total()
            Calcula_TotalExt()
            btnBorrar.Visible = False
            btnGrabar.Visible = False
            Inicializar_Insumo()
            ActivarInactivar_Grabar(True)
            If staCnx = "1" Then
                If Validar_CtaContab_AlmCliPrv() = True Then
                    Crear_PolizaContab()
                End If
            End If
            Try 'Para acomodar los arreglos de pedimentos y fechas 
                ' Each entry from intPos on takes the value of the next one. For example, with
                ' four rows and intPos 1, the delete leaves Count 3, and the loop copies index 2
                ' into 1 and index 3 into 2. Any exception from the arrays ends the shift
                ' silently.
                For intI = intPos To davCdx.Count - 1
                    Ped(intI) = Ped(intI + 1).ToString
                    Fec(intI) = Fec(intI + 1).ToString
                    Adu(intI) = Adu(intI + 1).ToString
                Next
            Catch ex As Exception
            End Try

            Posiciona_EnUltimoRenglon()
            Focus_Insumo()
        End If
        ' These last steps run even when no row was selected.
        Verificar_Impresion()

        bolNuevoCdx = True
        bolPos = True

    End Sub

    ''' <summary>
    ''' Clears the selection on row intPos, then selects the last row of davCdx. Each step has its
    ''' own Try, so a failure in the first does not stop the second. With an empty view, Count - 1
    ''' is -1 and that error is swallowed too.
    ''' </summary>
    Private Sub Posiciona_EnUltimoRenglon()
        'Posicion
        Try
            grdCdx.CurrentRowIndex = (intPos)
            grdCdx.UnSelect(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
        Try
            grdCdx.CurrentRowIndex = davCdx.Count - 1
            grdCdx.Select(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLimpiar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLimpiar.Click
        Limpiar_Insumo()
    End Sub

    ''' <summary>
    ''' Saves the line being edited. Pedimento data still open in its panel is stored first, so the
    ''' row keeps it. Quantity and unit price are then parsed into decCan and decUni before
    ''' Proceso_BorraModifica runs.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGrabar.Click
        If fraFacEle.Visible = True Then
            Asignar_Pedimentos()
            fraFacEle.Visible = False
        End If
        Try
            ' Text that does not convert, including an empty box, makes the value 0 instead of
            ' raising an error.
            decCan = CDec(txtCan.Text)
        Catch
            decCan = 0
        End Try
        Try
            decUni = CDec(txtUni.Text)
        Catch
            decUni = 0
        End Try

        Proceso_BorraModifica()
        ActivarInactivar_Grabar(True)
        Exhibe_FacEle()

        Posiciona_EnUltimoRenglon()
        Verificar_Impresion()

        Focus_Insumo()

    End Sub

    ''' <summary>
    ''' The warehouse lookup fires only once the text reaches MaxLength, not on every keystroke, and
    ''' never while bLoad is True.
    ''' </summary>
    Private Sub txtAlm_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAlm.TextChanged
        If bLoad = False Then
            If Len(txtAlm.Text) = txtAlm.MaxLength Then
                Proceso_claveAlm()
                txtAlm.Enabled = True
                txtTabIva.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Return or Down, a blank or zero code is cleared and focus stays on the field. Any other
    ''' code is left-padded to three digits, so "7" becomes "007".
    ''' </summary>
    Private Sub txtAlm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAlm.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtAlm.Text) = 0 Or Val(txtAlm.Text) = 0 Then
                txtAlm.Text = ""
                txtAlm.Focus()
            Else
                txtAlm.Text = StrDup(3 - Len(txtAlm.Text), "0") & txtAlm.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter, Tab and Escape (13, 9, 27) are marked handled so they add nothing to the text. Any
    ''' other non-digit is rejected unless it is a control character such as Backspace.
    ''' </summary>
    Private Sub txtAlm_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAlm.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        Else
            If Not System.Char.IsNumber(eventArgs.KeyChar) And Not System.Char.IsControl(eventArgs.KeyChar) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub txtNotVta_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNotVta.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            If Len(txtNotVta.Text) = 0 Or Val(txtNotVta.Text) = 0 Then
                txtNotVta.Text = ""
                txtNotVta.Focus()
            Else
                ' Pads the sale-note number to eight digits, so "123" becomes "00000123".
                txtNotVta.Text = StrDup(8 - Len(txtNotVta.Text), "0") & txtNotVta.Text
            End If
        End If
    End Sub

    Private Sub txtNotVta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNotVta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        Else
            If Not System.Char.IsNumber(eventArgs.KeyChar) And Not System.Char.IsControl(eventArgs.KeyChar) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The length checked is modintDigFac, not MaxLength. After Proceso_NotaVta, a note not yet
    ''' invoiced is copied into txtHoj and the field is locked. If bolFacturado is True, the field
    ''' is cleared for another entry.
    ''' </summary>
    Private Sub txtNotVta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNotVta.TextChanged
        If bLoad = False Then
            If Len(txtNotVta.Text) = modintDigFac Then
                Proceso_NotaVta()
                If Not bolFacturado Then
                    txtHoj.Text = txtNotVta.Text
                    txtNotVta.Enabled = False
                    Focus_Insumo()
                Else
                    txtNotVta.Text = ""
                    txtNotVta.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checking the box clears and disables the VAT table. Unchecking restores the table from
    ''' character 2 of modVecFac, or "1" when that is blank. Either way the rate is re-read and
    ''' shown.
    ''' </summary>
    Private Sub chkIva_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIva.CheckedChanged
        If bLoad = False Then
            If chkIva.Checked = True Then
                txtTabIva.Text = ""
                lblIva.Text = ""
                txtTabIva.Enabled = False
                lblPorIva.Text = ""
                LblIvaTit.Text = "Iva"
            Else
                txtTabIva.Enabled = True
                txtTabIva.Text = Mid(modVecFac, 2, 1)
                If Len(txtTabIva.Text) = 0 Then
                    txtTabIva.Text = "1"
                End If
            End If
            Leer_Iva()
            Exhibir_TitIva()
            ' When character 3 of modVecFac is "1" the title shows no rate. Otherwise the
            ' percentage is added, for example "Iva  16%" when lblPorIva holds "16".
            If Mid(modVecFac, 3, 1) = "1" Then
                LblIvaTit.Text = "Iva"
            Else
                LblIvaTit.Text = "Iva  " & lblPorIva.Text & "%"
            End If
        End If
    End Sub

    Private Sub txtTabIva_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTabIva.LostFocus
        ' Leaving the field blank falls back to table "1", the same default chkIva uses.
        If Len(txtTabIva.Text) = 0 Then
            txtTabIva.Text = "1"
        End If
    End Sub

    ''' <summary>
    ''' A full-length table code re-reads the rate and refreshes the title. Totals are recalculated
    ''' only when there are lines, and focus then moves to the exchange rate.
    ''' </summary>
    Private Sub txtTabIva_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTabIva.TextChanged
        If bLoad = False Then
            If Len(txtTabIva.Text) = txtTabIva.MaxLength Then
                Leer_Iva()
                Exhibir_TitIva()
                If Mid(modVecFac, 3, 1) = "1" Then
                    LblIvaTit.Text = "Iva"
                Else
                    LblIvaTit.Text = "Iva  " & lblPorIva.Text & "%"
                End If
                If davCdx.Count > 0 Then
                    Calcula_total()
                    Calcula_TotalExt()
                End If
                txtTca.Focus()
            End If
        End If
    End Sub

    Private Sub txtTca_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTca.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            Try
                ' Normalises the exchange rate to five decimals, so "19.5" becomes "19.50000".
                ' Text that does not convert becomes "1.00000".
                txtTca.Text = Format(CDec(txtTca.Text), "###0.00000")
            Catch ex As Exception
                txtTca.Text = Format(1, "###0.00000")
            End Try
            Focus_Insumo()
        End If
    End Sub

    Private Sub txtTca_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTca.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        Else
            ' Besides digits and control keys, the decimal point and minus sign are allowed here.
            If Not System.Char.IsNumber(eventArgs.KeyChar) And Not System.Char.IsControl(eventArgs.KeyChar) And eventArgs.KeyChar <> "." And eventArgs.KeyChar <> "-" Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same five-decimal normalisation, then Tipo_de_Cambio. The accounting entry is
    ''' rebuilt only when dollars are selected.
    ''' </summary>
    Private Sub txtTca_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTca.LostFocus
        Try
            txtTca.Text = Format(CDec(txtTca.Text), "###0.00000")
        Catch ex As Exception
            txtTca.Text = Format(1, "###0.00000")
        End Try
        Tipo_de_Cambio()
        If staCnx = "1" Then
            If davCdx.Count > 0 Then
                If radD.Checked = True Then
                    Crear_PolizaContab()
                End If
            End If
        End If

        Focus_Insumo()
    End Sub

    ''' <summary>
    ''' Switching currency raises this event on both radio buttons, so the display for the new
    ''' currency can be set from either handler. If the account check fails, the button stays
    ''' checked and focus goes to the item field.
    ''' </summary>
    Private Sub radP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radP.CheckedChanged
        If bLoad = False Then
            If radP.Checked Then
                If Validar_CtaContab_AlmCliPrv() Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtCli, "")
                    Exhibe_Pesos()
                    If staCnx = "1" Then
                        If davCdx.Count > 0 Then
                            ' Asignar_StrCon runs before Crear_PolizaContab, so the entry is
                            ' rebuilt after it.
                            Asignar_StrCon()
                            Crear_PolizaContab()
                        End If
                    End If
                Else
                    txtIns.Focus()
                End If
            Else
                Exhibe_Dolares()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of radP_CheckedChanged for dollars.
    ''' </summary>
    Private Sub radD_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles radD.CheckedChanged
        If bLoad = False Then
            If radD.Checked Then
                If Validar_CtaContab_AlmCliPrv() Then
                    ErrorProv.SetError(txtAlm, "")
                    ErrorProv.SetError(txtFac, "")
                    ErrorProv.SetError(txtCli, "")
                    Exhibe_Dolares()
                    If staCnx = "1" Then
                        If davCdx.Count > 0 Then
                            Asignar_StrCon()
                            Crear_PolizaContab()
                        End If
                    End If
                Else
                    txtIns.Focus()
                End If
            Else
                Exhibe_Pesos()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the field clears its error mark and rebuilds the accounting entry, since that entry
    ''' includes this field.
    ''' </summary>
    Private Sub txtFac_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFac.LostFocus
        ErrorProv.SetError(txtFac, "")
        If staCnx = "1" Then
            If davCdx.Count > 0 Then
                Crear_PolizaContab()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole client check once the code reaches MaxLength. When character 56 of modVecFac
    ''' is "1", it first blocks an expired certificate, then reads the client and rejects missing or
    ''' "*" clients. It shows the available balance, then checks the RFC, email, receptor and
    ''' folios. Last, it picks the currency, rebuilds the accounting entry and unlocks item entry.
    ''' Each failed check exits with focus back on the client code.
    ''' </summary>
    Private Sub txtCli_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCli.TextChanged
        If bLoad = False Then
            If Len(txtCli.Text) = txtCli.MaxLength Then

                If Mid(modVecFac, 56, 1) = "1" Then
                    If Validar_Caducidad() = False Then
                        Beep()
                        MessageBox.Show("El certificado está vencido." & Chr(13) & "Debe solicitar uno nuevo al SAT." + Chr(13) + Chr(13), "No se permite facturar...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtCli.Focus()
                        Exit Sub
                    End If
                End If
                ' The discount is reset before the read. bolActCmb is False only while Leer_Cli
                ' runs.
                decDsc = 0
                bolActCmb = False

                Leer_Cli()

                bolActCmb = True
                If bolExisteCli = False Then
                    Beep()
                    ErrorProv.SetError(txtCli, "No existe el cliente.")
                    lblSalDisp.Text = ""
                    Exit Sub
                ElseIf Mid(strNomCli, 1, 1) = "*" Then
                    Beep()
                    MessageBox.Show("Cliente no autorizado...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtCli.Text = ""
                    lblCli.Text = ""
                    lblDom.Text = ""
                    lblCiu.Text = ""
                    txtCli.Focus()
                    Exit Sub
                End If

                txtNotVta.Enabled = True
                ErrorProv.SetError(txtCli, "")
                ' Without the receivables link (staCnxCxc not "1"), the available balance is
                ' simply the credit limit.
                If staCnxCxc = "1" Then
                    Exhibe_SaldoDisponible()
                Else
                    decSalDisp = decLimCre
                End If
                lblSalDisp.Visible = True
                ' Shown with thousands separators and two decimals, so 12345.6 displays as
                ' "12,345.60".
                lblSalDisp.Text = Format(decSalDisp, "#,##0.00")

                If chkRfc.Checked = False Then
                    If Not Validar_Rfc() Then
                        txtCli.Focus()
                        Exit Sub
                    End If
                End If
                ' If mailing was requested but the client has no email, answering No calls Iniciar
                ' to reset the document and exits. Answering Yes unchecks and disables both
                ' mailing options, so invoicing goes on without sending.
                If chkPdf.Checked Or chkXml.Checked Then
                    If Len(strEmail) = 0 Then
                        Respuesta = MessageBox.Show("Solicitó enviar el documento por correo electrónico al facturar," & Chr(13) & _
                         "pero este cliente no tiene correo electrónico asignado." & Chr(13) & _
                         "No será enviado el documento al cliente al facturar." & Chr(13) & _
                         "Confirmar facturar, sin enviar correo electrónico...", "Sin correo electrónico...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        ' MessageBox returns a DialogResult, and it is compared with
                        ' MsgBoxResult.No. Both enums give No the value 7, so the test matches.
                        If Respuesta = MsgBoxResult.No Then
                            Iniciar()
                            Exhibe_FacEle()
                            txtCli.Focus()
                            Exit Sub
                        Else
                            chkPdf.Checked = False
                            chkXml.Checked = False
                            chkPdf.Enabled = False
                            chkXml.Enabled = False
                        End If
                    End If
                End If
                If Mid(modVecFac, 56, 1) = "1" Then
                    If Not Validar_Receptor() Then
                        txtCli.Focus()
                        Exit Sub
                    End If
                End If
                If bolExisteCli = False Then
                    Beep()
                    ErrorProv.SetError(txtCli, "No existe el cliente")
                    txtCli.Focus()
                Else
                    ErrorProv.SetError(txtCli, "")
                    ' The public client code (modCliPub) takes a ticket folio and shows the
                    ' sale-note picture. Any other client takes an invoice folio and a title.
                    If txtCli.Text = modCliPub Then
                        Proceso_LeerFolioTkt()
                        picFactura.Visible = False
                        picNotVta.Visible = True
                        picNotaCred.Visible = False
                    Else
                        Proceso_LeerFolio()
                        Asigna_TituloFactura_NotaCredito()
                        ' The folio check runs only when character 64 of modVecFac is not "1" and
                        ' character 56 is "1". With no folios left, the form closes. The last
                        ' authorised folio shown is mFeFol - 1, so mFeFol 501 reports 500.
                        If Mid(modVecFac, 64, 1) <> "1" Then
                            If Mid(modVecFac, 56, 1) = "1" Then
                                If Validar_FolioAutorizado() = False Then
                                    Beep()
                                    MessageBox.Show("Ya no hay folios disponibles. " & Chr(13) & _
                                    "Solicite nuevos folios al SAT." + Chr(13) & _
                                    "Ultimo folio autorizado: " & (mFeFol - 1).ToString & Chr(13) + Chr(13) & _
                                    "Se cerrará este proceso...", "No se permite facturar...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Stop)
                                    Me.Close()
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                    ' A blank second client account selects pesos, and any other value selects
                    ' dollars. Setting Checked raises the radio handlers above only when the
                    ' button was not already checked.
                    If Len(strCtaCli2.Trim) = 0 Then
                        radP.Checked = True
                    Else
                        radD.Checked = True
                    End If
                    If staCnx = "1" Then
                        If davCdx.Count > 0 Then
                            Crear_PolizaContab()
                        End If
                    End If

                    ActivarInactivar_Insumo(True)

                    txtOrd.Focus()
                    ' When character 34 of modVecFac converts to True, the client's zone VAT table
                    ' is copied in. That raises txtTabIva_TextChanged, which re-reads the rate
                    ' once the text reaches MaxLength.
                    If CBool(Mid(modVecFac, 34, 1)) Then
                        txtTabIva.Text = strIvaZon
                    End If
                    If bolExisteCli Then
                        txtCtaPag.Text = strCtaPag
                        fraTipFac.Enabled = False
                        ' For "PUBLICO EN GENERAL", both combos are set by fixed index (22 and 0),
                        ' so these depend on the order of their item lists.
                        If lblCli.Text = "PUBLICO EN GENERAL" Then
                            cmbUsoCfdi.SelectedIndex = 22
                            cmbMetPag.SelectedIndex = 0
                        End If
                    Else
                        txtCtaPag.Text = ""
                        If Mid(modVecFac, 90, 1) = "1" Then
                            fraTipFac.Enabled = True
                        Else
                            fraTipFac.Enabled = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtCli_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            ' Pads the client code to five digits, so "42" becomes "00042". The new text raises
            ' txtCli_TextChanged, which runs the client check when the length equals MaxLength.
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        Else
            If Not System.Char.IsNumber(eventArgs.KeyChar) And Not System.Char.IsControl(eventArgs.KeyChar) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

    Private Sub txtCli_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyUp

    End Sub

    ''' <summary>
    ''' A date change re-checks certificate expiry when character 56 of modVecFac is "1", then
    ''' rebuilds the accounting entry so it uses the new date.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpFec.ValueChanged
        If bLoad = False Then
            If Mid(modVecFac, 56, 1) = "1" Then
                If Validar_Caducidad() = False Then
                    Beep()
                    MessageBox.Show("El certificado está vencido." & Chr(13) & "Debe solicitar uno nuevo al SAT." + Chr(13) + Chr(13), "No se permite facturar...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    dtpFec.Focus()
                    Exit Sub
                End If
            End If
            If staCnx = "1" Then
                If davCdx.Count > 0 Then
                    Crear_PolizaContab()
                End If
            End If
        End If
    End Sub

    Private Sub txtOrd_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrd.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        ' Return or Down moves to the agent field. Up or Escape in KeyUp goes back to the exchange
        ' rate.
        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            txtAge.Focus()
        End If
    End Sub

    Private Sub txtOrd_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOrd.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtOrd_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrd.KeyUp

        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Escape Then
            txtTca.Focus()
        End If
    End Sub

    Private Sub txtAge_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAge.TextChanged
        If bLoad = False Then
            ' The agent is looked up at four characters. When cmbTipoFac is at index 6, the
            ' existence check and focus move are skipped.
            If Len(txtAge.Text) = 4 Then
                Leer_Agente()
                If cmbTipoFac.SelectedIndex <> 6 Then
                    If bolExisteAge Then
                        strAgente = txtAge.Text
                        ErrorProv.SetError(txtAge, "")
                        txtHoj.Focus()
                    Else
                        Beep()
                        ErrorProv.SetError(txtAge, "No existe el agente")
                        txtAge.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtAge_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        If KeyCode = System.Windows.Forms.Keys.Return Or KeyCode = System.Windows.Forms.Keys.Down Then
            ' Pads the agent to four digits, so "5" becomes "0005". The code is accepted if the
            ' agent exists, or for invoice type index 6 whether or not it exists.
            txtAge.Text = StrDup(4 - Len(txtAge.Text), "0") & txtAge.Text
            If bolExisteAge Or cmbTipoFac.SelectedIndex = 6 Then
                strAgente = txtAge.Text
                txtHoj.Focus()
            End If
        End If
    End Sub

    Private Sub txtAge_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAge.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 9 Or KeyAscii = 27 Then
            eventArgs.Handled = True
        Else
            If Not System.Char.IsNumber(eventArgs.KeyChar) And Not System.Char.IsControl(eventArgs.KeyChar) Then
                eventArgs.Handled = True
            End If
        End If
    End Sub

End Class
