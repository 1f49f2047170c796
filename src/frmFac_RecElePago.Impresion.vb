' Covers the toolbar actions of a payment document form, plus a helper that derives the company
' name used in the XML. Asignar_NomEmpXml uppercases the name and strips punctuation. It then
' removes one legal-entity suffix read from a list file. The print handler validates the fields
' and calls Timbrar40. Only when bolTimbrar is set does it save the policy, invoice, kardex and
' receivables, reload the rows for the folio into davFac and add tax lines to them. It then passes
' everything through Module1 fields to frmImpFactura, emails the PDF and XML, logs the result and
' resets the form.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates

Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds strNomEmpXml from strNombreEmpresa, keeping a pre-suffix copy in strNomEmpA, and
    ''' removes at most one suffix, because the loop exits as soon as the name changes. Example:
    ''' "Acme S.A. de C.V." becomes "ACME SA DE CV ". With list lines "SA DE CV" and "SA", the
    ''' longer one matches first and the result is "ACME". If nothing matches, the trailing space
    ''' added below is kept.
    ''' </summary>
    Private Sub Asignar_NomEmpXml()
        strNombreEmpresa = strNombreEmpresa.ToUpper
        If Not chkNo.Checked Then
            strNomEmpXml = Replace(strNombreEmpresa, ".", "")
            strNomEmpXml = Replace(strNomEmpXml, ",", "")
        Else
            strNomEmpXml = strNombreEmpresa
        End If
        ' A trailing space lets a suffix at the very end match the space-wrapped list entries.
        If Not strNomEmpXml.EndsWith(" ") Then
            strNomEmpXml &= " "
        End If

        Try
            ' Holds the name as it was before any suffix removal, for the change check at the end
            ' of the loop.
            strNomEmpA = strNomEmpXml
        Catch ex As Exception
            strNomEmpA = ""
        End Try

        Dim listSoc As New List(Of String)
        ' Without the list file, the name is only uppercased and trimmed, without periods and
        ' commas unless chkNo is checked.
        If Not IO.File.Exists(Mid(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt") Then
            strNomEmpXml = strNomEmpXml.Trim
            Exit Sub
        End If
        Dim archivos() As String = IO.File.ReadAllLines(Mid(CurDir(), 1, 2) & "\SierraDocs\SocMerc.txt")
        listSoc.AddRange(archivos)
        ' Swapping the lambda parameters sorts by descending length, so "SA DE CV" is tried before
        ' "SA" and is not left half-removed.
        listSoc.Sort(Function(b, a) a.Length.CompareTo(b.Length))
        For Each strSoc As String In listSoc
            ' Each list entry is wrapped in spaces so it only matches whole words, never the
            ' inside of a longer word.
            strLinea = strSoc.ToUpper.TrimEnd
            If Not strLinea.EndsWith(" ") Then
                strLinea &= " "
            End If
            If Not strLinea.StartsWith(" ") Then
                strLinea = " " & strLinea
            End If
            ' LastIndexOf prefers the occurrence nearest the end, where legal suffixes sit.
            Dim Idx As Integer = strNomEmpXml.LastIndexOf(strLinea)
            If Idx <> -1 Then
                ' The matched text is replaced by one space and the end trimmed, so the words on
                ' either side are not joined.
                strNomEmpXml = strNomEmpXml.Remove(Idx, strLinea.Length).Insert(Idx, " ").TrimEnd
            End If
            If Not strNomEmpXml = strNomEmpA Then
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' The exchange rate can only be typed while chkTca is checked; focus moves to the field that
    ''' is now relevant.
    ''' </summary>
    Private Sub chkTca_CheckedChanged(sender As Object, e As EventArgs) Handles chkTca.CheckedChanged
        Select Case chkTca.Checked
            Case False
                txtTca.Enabled = False
                txtNumOpe.Focus()
            Case True
                txtTca.Enabled = True
                txtTca.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Clears the form and reassigns the connection, leaving the client field as the first input.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_campos()
        Reasignar_Conexion()
        txtCli.Enabled = True
        txtCli.Focus()
    End Sub

    Private Sub ImprimirToolStripButton_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripButton.Click
        ' Transfer fields are checked first; a failure stops the print before anything is stamped
        ' or saved.
        If Not Validar_CamposTrf() Then
            Exit Sub
        End If
        Dim drvIva0 As DataRowView
        Dim drvIva8 As DataRowView
        Dim drvIva16 As DataRowView
        ' Character 97 of the modVecFac configuration string picks the validation routine; any
        ' other value skips this second check.
        Select Case Mid(Module1.modVecFac, 97, 1)
            Case "0"
                If Not Validar_Campos() Then
                    Exit Sub
                End If
            Case "1"
                If Not Validar_Campos2() Then
                    Exit Sub
                End If
        End Select
        Timbrar40()
        ' Everything below depends on Timbrar40 having set bolTimbrar; otherwise nothing is saved
        ' and the form keeps its data.
        If bolTimbrar Then
            strClavePol = ""
            ' A policy is written only when staCnx is "1"; otherwise the policy key passed on in
            ' Module1.mPoliza stays empty.
            If staCnx = "1" Then
                Grabar_poliza()
            Else
                strClavePol = ""
            End If
            Module1.mPoliza = strClavePol
            Grabar_factura()
            Grabar_cardex()
            If staCnxCxc = "1" Then
                Grabar_Cxc()
            End If
            ' With the second chain type selected, the generated XML is copied into the Xml
            ' subfolder and the original deleted; any file error is ignored.
            If cmbTipCadPag.SelectedIndex = 1 Then
                Try
                    strFue = strPathCfdCom & "\" & Module1.mFile
                    strDes = strPathCfdCom & "\Xml\" & Module1.mFile
                    strArchX = strPathCfdCom & "\" & Module1.mFile
                    FileCopy(strFue, strDes)
                    Kill(strArchX)
                Catch ex As Exception
                End Try
            End If
            Module1.modStrFactura = intFolio.ToString
            ' The query text for the saved folio is placed in strFac before Leer_Factura2 runs.
            strFac = "SELECT * FROM vwCdxPag WHERE aFol = " & PreparaStr(CStr(intFolio))
            Leer_Factura2()
            If Mid(Module1.modVecFac, 64, 1) = "1" Then
                Cargar_Imagen()
            End If
            Module1.modMensaje = ""
            Module1.mMail = ""
            If Len(strEmail1.Trim) > 0 Then
                Module1.mMail = "Documento PDF y XML enviado a: " & strEmail1.Trim
            End If
            ' In pesos with strTipMon "1", every row's aDocPag gets the txtImp amount. In dollars,
            ' the rows are reloaded, and with strTipMon "0" aDocPag gets lblTotPag. A value that
            ' fails to parse leaves the row unchanged.
            Select Case cmbMon.SelectedIndex
                Case 0
                    If strTipMon = "1" Then
                        For intJ = 0 To davFac.Count - 1
                            Try
                                davFac(intJ)("aDocPag") = CDec(txtImp.Text)
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    Module1.modMoneda = "MXN  Peso Mexicano"
                Case 1
                    strFac = "SELECT * FROM vwCdxPag WHERE aFol = " & PreparaStr(CStr(intFolio))
                    Leer_Factura2()
                    If Mid(Module1.modVecFac, 64, 1) = "1" Then
                        Cargar_Imagen()
                    End If
                    Module1.modDecIva = 0
                    If strTipMon = "0" Then
                        For intJ = 0 To davFac.Count - 1
                            Try
                                davFac(intJ)("aDocPag") = CDec(lblTotPag.Text)
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                    Try
                        ' The exchange rate is shown with four decimals; an unparsable rate prints
                        ' as 0.0000.
                        Module1.modMoneda = "USD  Dólar americano     TC " & Format(CDec(txtTca.Text), "#,##0.0000").ToString
                    Catch ex As Exception
                        Module1.modMoneda = "USD  Dólar americano     TC " & Format(0, "#,##0.0000").ToString
                    End Try
            End Select
            ' Character 96 of modVecFac turns on fixed PPD method, payment account and postal-code
            ' issue place. The previous place is kept in mLugExp2.
            If Mid(Module1.modVecFac, 96, 1) = "1" Then
                Module1.mRegFis = cmbRegFis.SelectedItem.ToString
                Module1.mMetPag = "PPD pago en parcialidades o diferido"
                Module1.mMetPagDes = Module1.mMetPag
                Module1.mForPag = cmbForPag.SelectedItem.ToString
                Module1.mCtaPag = "P01 por definir"
                Module1.mLugExp2 = Module1.mLugExp
                Module1.mLugExp = Module1.modCodPos
            End If
            Module1.mTipRel = ""
            Module1.mUuidRel = ""
            Module1.modImptxt = ""
            Module1.modStaRei = ""
            Module1.mLeyenda = ""
            Module1.mFec = Format(dtpFec.Value.Date, "dd-MM-yyyy").ToString
            If Mid(Module1.modVecFac, 96, 1) = "1" Then
                Module1.mMetPagDes = "PPD pago en parcialidades o diferido"
            End If
            Module1.modClavePol = ""
            Module1.mNomPac = "Solución Factible"
            ' For each row, the base is aPagOri minus aAplIva, and the rate is the VAT over the
            ' base as a whole percent. Example: aPagOri 116 and aAplIva 16 give base 100, 16 / 100
            ' * 100 = 16, and a rate of 0.16. A zero base or non-numeric values make the
            ' calculation fail, so the rate falls back to 0.16.
            For intI = 0 To davFac.Count - 1
                davFac(intI)("aBcoEmi") = strBcoEmi
                davFac(intI)("aBcoRec") = Module1.mNomBcoRec
                Try
                    decBas = CDec(davFac(intI)("aPagOri") - davFac(intI)("aAplIva"))
                Catch ex As Exception
                    decBas = 0
                End Try
                Try
                    decTas = CDec(davFac(intI)("aAplIva") / decBas * 100)
                    decTas = Math.Round(decTas, 0)
                    decTas = decTas / 100
                Catch ex As Exception
                    decTas = 0.16D
                End Try
                davFac(intI)("aBas") = "Traslado     Base: " & Format(decBas, "#,##0.00").ToString
                davFac(intI)("aIva") = "Impuesto: IVA"
                davFac(intI)("aTipFac") = "TipoFactor: Tasa"
                davFac(intI)("aTasCuo") = "TasaOcuota: " & Format(decTas, "#0.000000").ToString
                davFac(intI)("aImp") = "Importe: " & Format(davFac(intI)("aAplIva"), "#,##0.00").ToString
            Next
            ' One summary row is added per VAT rate group with a positive subtotal. Each copies
            ' the SAT seal, QR and image fields from the first row so they still appear on the
            ' report; errors are swallowed.
            If decSub0 > 0 Then
                Try
                    drvIva0 = davFac.AddNew()
                    drvIva0.BeginEdit()
                    drvIva0("aBas") = "TOTAL traslados    Base: " & Format(decSub0, "#,##0.00").ToString
                    drvIva0("aIva") = "Impuesto: IVA"
                    drvIva0("aTipFac") = "TipoFactor: Tasa"
                    drvIva0("aTasCuo") = "TasaOcuota: " & Format(0.0, "#0.000000").ToString
                    drvIva0("aImp") = "Importe: " & Format(decIva0, "#,##0.00").ToString
                    drvIva0("aCadOriCerSat") = davFac(0)("aCadOriCerSat")
                    drvIva0("aSelloSat") = davFac(0)("aSelloSat")
                    drvIva0("aFeSelDig") = davFac(0)("aFeSelDig")
                    drvIva0("aQrc") = davFac(0)("aQrc")
                    drvIva0("aJpg") = davFac(0)("aJpg")
                    drvIva0.EndEdit()
                Catch ex As Exception
                End Try
            End If
            If decSub8 > 0 Then
                Try
                    drvIva8 = davFac.AddNew()
                    drvIva8.BeginEdit()
                    drvIva8("aBas") = "TOTAL traslados    Base: " & Format(decSub8, "#,##0.00").ToString
                    drvIva8("aIva") = "Impuesto: IVA"
                    drvIva8("aTipFac") = "TipoFactor: Tasa"
                    drvIva8("aTasCuo") = "TasaOcuota: " & Format(0.08, "#0.000000").ToString
                    drvIva8("aImp") = "Importe: " & Format(decIva8, "#,##0.00").ToString
                    drvIva8("aCadOriCerSat") = davFac(0)("aCadOriCerSat")
                    drvIva8("aSelloSat") = davFac(0)("aSelloSat")
                    drvIva8("aFeSelDig") = davFac(0)("aFeSelDig")
                    drvIva8("aQrc") = davFac(0)("aQrc")
                    drvIva8("aJpg") = davFac(0)("aJpg")
                    drvIva8.EndEdit()
                Catch ex As Exception
                End Try
            End If
            If decSub16 > 0 Then
                Try
                    drvIva16 = davFac.AddNew()
                    drvIva16.BeginEdit()
                    drvIva16("aBas") = "TOTAL traslados    Base: " & Format(decSub16, "#,##0.00").ToString
                    drvIva16("aIva") = "Impuesto: IVA"
                    drvIva16("aTipFac") = "TipoFactor: Tasa"
                    drvIva16("aTasCuo") = "TasaOcuota: " & Format(0.16, "#0.000000").ToString
                    drvIva16("aImp") = "Importe: " & Format(decIva16, "#,##0.00").ToString
                    drvIva16("aCadOriCerSat") = davFac(0)("aCadOriCerSat")
                    drvIva16("aSelloSat") = davFac(0)("aSelloSat")
                    drvIva16("aFeSelDig") = davFac(0)("aFeSelDig")
                    drvIva16("aQrc") = davFac(0)("aQrc")
                    drvIva16("aJpg") = davFac(0)("aJpg")
                    drvIva16.EndEdit()
                Catch ex As Exception
                End Try
            End If
            ' The report reads its data and settings from Module1, so these must be set before
            ' frmImpFactura is shown. mRe stays 1 only while the dialog is open.
            Module1.modDataView = davFac
            Module1.modRep = 72
            Module1.mRe = 1
            Module1.mTipoDeComprobante &= "            Exportación 01"
            Module1.mCliCol = CStr(cmbRegFis.SelectedItem)
            frmImpFactura.ShowDialog()
            Module1.mRe = 0
            ' This is reset first, so only the sent mail (Enviar_Correo) marks the send as successful.
            bolInter = False
            ' An email is attempted only with a non-blank first address. The PDF path is built
            ' from the same Module1 folio, date and client fields, and strDocXml is attached.
            If Len(strEmail1.Trim) > 0 Then
                bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, mPathPdfRe & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf", strDocXml)
                If Not bolInter Then
                    Beep()
                    MessageBox.Show("Hay problemas con el internet." & vbCr & "No se envió el correo electrónico.", "Correo electrónico no enviado...", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    strMensaje = "No se envió correo.  Error en internet - Fac."
                Else
                    strMensaje = "Documento PDF y XML enviado - Fac."
                End If
            Else
                strMensaje = "Sin correo electrónico - Fac."
            End If
            ' strMensaje is set on every branch above before Grabar_Mail runs; the form is then
            ' cleared for the next document.
            Grabar_Mail()
            Inicializar_campos()
            Reasignar_Conexion()
            txtCli.Enabled = True
            txtCli.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a PDF under strPathPdf and opens it with its associated program. The file
    ''' stream is opened and closed only to confirm the selection. Errors opening the file are shown
    ''' as a message box.
    ''' </summary>
    Private Sub ConsultarPdfToolStripButton_Click(sender As Object, e As EventArgs) Handles ConsultarPdfToolStripButton.Click
        opfExplorador.Reset()
        opfExplorador.InitialDirectory = strPathPdf
        opfExplorador.Filter = "key files (*.pdf)|*.pdf"
        opfExplorador.FilterIndex = 2
        opfExplorador.RestoreDirectory = True
        If opfExplorador.ShowDialog() = DialogResult.OK Then
            stmRuta = opfExplorador.OpenFile()
            If stmRuta IsNot Nothing Then
                strPdf = opfExplorador.FileName.Trim
                stmRuta.Close()
                Try
                    proProc = New Process()
                    proProc.StartInfo.FileName = strPdf
                    proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proProc.Start()
                    proProc.Close()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' The query form is shown with mFacRec and mBFolFis set to 1, and both are reset to 0 once it
    ''' closes.
    ''' </summary>
    Private Sub ConsultarXmlToolStripButton_Click(sender As Object, e As EventArgs) Handles ConsultarXmlToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Module1.mFacRec = 1
        Module1.mBFolFis = 1
        Dim frmConsulta As New frmFac_ConsultarFolFis2
        frmConsulta.ShowDialog()
        Module1.mFacRec = 0
        Module1.mBFolFis = 0
    End Sub
End Class
