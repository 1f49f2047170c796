' Cancels a sales invoice ("F"), credit note ("N") or sales note ("K") that is already loaded on
' the form, using form-level state such as strTip, strClave, strPol, the modVecFac and modVecAud
' flag strings and bolFacAnoAnt. Proceso_borrar first runs its checks and asks for confirmation.
' Invoices and credit notes can then be cancelled through the stamping provider. It then rewrites
' the OpeDoc rows, releases linked remissions and adjusts or removes the accounting policy and
' receivable. Last, it marks the PDF as cancelled, can email it, and writes a security log entry.
' A previous-year document switches modAno, the connection and the PDF paths away from the current
' year, and each exit after that point switches them back.
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml

Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each guard ends the routine with Exit Sub before anything is written, so a refused
    ''' cancellation leaves the database and the PDF files as they were. The work after the
    ''' confirmation prompt runs inside one Try, so an exception stops the remaining steps.
    ''' </summary>
    Private Sub Proceso_borrar()
        ' The first relation type requires a related UUID. An empty mUuidRel blocks the
        ' cancellation before any other check runs.
        If cmbTipRel.SelectedIndex = 0 Then
            If mUuidRel = "" Then
                Beep()
                MessageBox.Show("La factura relacionada no existe", "No autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If
        ' The audit check uses modVecAud as a per-month flag string indexed by month number. For
        ' March, intMes is 3, and a "1" in the third character refuses the cancellation.
        If mIntCnt = "1" Then
            ' A previous-year document takes its month from the date picker, and any other
            ' document takes it from the "aFec" column of the grid's current row.
            If bolFacAnoAnt Then
                intMes = DateAndTime.Month(CDate(dtpFec.Text))
            Else
                intMes = DateAndTime.Month(CDate(davDoc.Item(grdDoc.CurrentRowIndex).Item("aFec")))
            End If
            If Mid(modVecAud, intMes, 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & intMes.ToString & " está auditado." & Chr(13) & _
                                "No se permite cancelar documentos porque" & Chr(13) & _
                                "el mes contable está auditado.", _
                                "Movimiento no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        ' These values are captured before the Try because the PDF file names and the e-mail
        ' subject are built from them later. mFec uses the "dd-MM-yyyy" pattern that appears in
        ' those names.
        mCli = lblPrv.Text.Trim
        mFec = Format(CDate(dtpFec.Text), "dd-MM-yyyy").ToString.Trim
        mFac = txtFac.Text.Trim

        ' Pads the related folio to eight digits, so "123" becomes "00000123". A folio longer than
        ' eight characters gives StrDup a negative count, which throws, and the catch leaves
        ' strFac empty.
        Try
            strFac = StrDup(8 - Len(txtFacCxc.Text.Trim), "0") & txtFacCxc.Text.Trim
        Catch ex As Exception
            strFac = ""
        End Try
        ' Only the first relation type adds the padded related folio to the text, and only the
        ' invoice prompt displays strTipRel.
        If cmbTipRel.SelectedIndex = 0 Then
            strTipRel = "Motivo: " & cmbTipRel.SelectedItem & "  Factura: " & strFac
        Else
            strTipRel = "Motivo: " & cmbTipRel.SelectedItem
        End If

        ' strTip chooses the confirmation text, and only "F", "N" and "K" can continue. Each
        ' prompt defaults to No (Button2), so pressing Enter does not cancel.
        Select Case strTip
            Case "F"
                Respuesta = MessageBox.Show("Desea cancelar la factura " & txtFac.Text.Trim & " del " & dtpFec.Text.Trim & Chr(13) & _
                "Cliente " & txtPrv.Text.Trim & " " & lblPrv.Text.Trim & " ?." & Chr(13) & _
                strTipRel & Chr(13) & Chr(13) & _
                "Este proceso:" & Chr(13) & _
                "1. Cancela la factura de venta." & Chr(13) & _
                "2. Borra el documento en cuentas por cobrar," & Chr(13) & _
                "3. Cancela la póliza contable." & Chr(13) & Chr(13) & _
                "Aviso: Una vez cancelada, ya no podrá recuperarla.", "Confirmar!", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case "N"
                Respuesta = MessageBox.Show("Desea cancelar la nota de crédito " & txtFac.Text.Trim & Chr(13) & _
                                            " del " & dtpFec.Text.Trim & Chr(13) & _
                                            "cliente " & txtPrv.Text.Trim & " " & lblPrv.Text.Trim & " ?." & Chr(13) & Chr(13) & _
                                            "Este proceso:" & Chr(13) & _
                                            "1. Cancela la nota de crédito." & Chr(13) & _
                                            "2. Borra el documento en cuentas por cobrar," & Chr(13) & _
                                            "3. Cancela la póliza contable." & Chr(13) & Chr(13) & _
                                            "Aviso: Una vez cancelada, ya no podrá recuperarla.", "Confirmar!", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case "K"
                Respuesta = MessageBox.Show("Desea cancelar la nota de venta " & txtFac.Text.Trim & Chr(13) & _
                                            " del " & dtpFec.Text.Trim & Chr(13) & _
                                            "cliente " & txtPrv.Text.Trim & " " & lblPrv.Text.Trim & " ?." & Chr(13) & Chr(13) & _
                                            "Este proceso, cancela la nota de venta." & Chr(13) & Chr(13) & _
                                            "Aviso: Una vez cancelada, ya no podrá recuperarla.", "Confirmar!", _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)
            Case Else
                Beep()
                MessageBox.Show("No es Factura o Nota de Venta", "No autorizado...", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
        End Select
        ' Respuesta holds a DialogResult, but comparing it with MsgBoxResult.Yes works because
        ' both enumerations give Yes the value 6.
        If Respuesta = MsgBoxResult.Yes Then
            ' Invoices and credit notes go through the payment check and the stamp cancellation.
            ' Sales notes skip both and go straight to the database updates.
            If strTip = "F" Or strTip = "N" Then
                If modStaCnxCxc = "1" Then
                    ' Verificar_PagosCxc sets bolPagos. Only an invoice with applied payments is
                    ' refused, so a credit note with payments still goes on.
                    Verificar_PagosCxc()
                    If bolPagos Then
                        If strTip = "F" Then
                            MessageBox.Show("No se permite borrar el documento " & txtFac.Text.Trim & Chr(13) & _
                                            "porque ya tiene pagos aplicados." & Chr(13) & _
                                            "Si quiere darlo de baja, debe borrar los pagos.", _
                                            "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                ' mNomPac is cleared first so the error message names only the provider chosen on
                ' this run.
                mNomPac = ""
                ' When the character at position 64 of modVecFac is "1", the stamp must be
                ' cancelled through a provider before anything local changes. A failure exits here
                ' with nothing written.
                If Mid(modVecFac, 64, 1) = "1" Then
                    Cursor.Current = Cursors.WaitCursor
                    ' bolTimbrar and strMsgTim are reset because the provider routine reports its
                    ' outcome through them. Only case 0 calls a routine, so for mNumPac 1 or 2
                    ' bolTimbrar stays False and the error path below is taken.
                    bolTimbrar = False
                    strMsgTim = ""
                    Select Case mNumPac
                        Case 0
                            mNomPac = "Solución Factible"
                            SolucionFactible()
                        Case 1
                            mNomPac = "Buzón Fiscal"
                        Case 2
                            mNomPac = "Edicom"
                    End Select
                    Cursor.Current = Cursors.Default
                    If bolTimbrar = False Then
                        MessageBox.Show("Error al cancelar la factura " & strFactura & Chr(13) & Chr(13) & _
                                         "*** La factura no fué cancelada ***" & Chr(13) & _
                                         strMsgTim & Chr(13) & _
                                         "Verique que haya internet." & Chr(13) & Chr(13) & _
                                         "De acuerdo al SAT, solo se permite" & Chr(13) & _
                                         "cancelar facturas con 72 horas de emitidas." & Chr(13) & _
                                         strMsgTim & Chr(13) & Chr(13) & _
                                         "Comuniquese con el PAC " & mNomPac & ", que es con el que contrató el servicio de timbrado.", _
                                         "Timbre NO autorizado...", _
                                         MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        MessageBox.Show("Factura cancelada con exito.", "Cancelación autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                    ' Without provider cancellation, the stamp fields are emptied, so the "X" rows
                    ' inserted later carry blank UUID, certification and seal values.
                    mUuid = "" : mFecCert = "" : mQrcode = "" : mCadOriCerSat = "" : mSelloSat = "" : mCertSat = ""
                End If
            End If
            ' The Finally disposes dapDoc whether the steps succeed or fail.
            Try
                Borrar_Cdx()

                ' The document row found by strClave is kept, not deleted. Its type becomes "Z",
                ' its name a fixed cancelled text, and its discount, tax and status columns become
                ' zero.
                strDoc = "UPDATE OpeDoc SET OpeDoc_Tip = " & PreparaStr("Z") & " ,OpeDoc_Nom = " & PreparaStr("C A N C E L A D A") & _
                         " ,OpeDoc_Dsc = " & PreparaStr(0) & _
                         " ,OpeDoc_Ies = " & PreparaStr(0) & _
                         " ,OpeDoc_Iva = " & PreparaStr(0) & _
                         " ,OpeDoc_FeSta = " & PreparaStr(0) & _
                         " WHERE OpeDoc_Cve = " & PreparaStr(strClave)
                ' Every statement in this routine, including updates and inserts, is passed
                ' through the adapter's DeleteCommand. strDatos is set to the same text before
                ' Actualiza_datos is called.
                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                Actualiza_datos()
                dapDoc.Dispose()

                ' Releases the remissions (type "S" with OpeDoc_StaRem "1") that pointed at this
                ' folio by resetting their paid flag to "0" and clearing the folio. The match uses
                ' txtFac.Text untrimmed, while mFac is trimmed.
                strDoc = "UPDATE OpeDoc SET OpeDoc_StaPagRem = " & PreparaStr("0") & _
                         " ,OpeDoc_FacPagRem = " & PreparaStr("") & _
                         " WHERE OpeDoc_FacPagRem = " & PreparaStr(txtFac.Text) & _
                         " AND OpeDoc_StaRem = " & PreparaStr("1") & _
                         " AND OpeDoc_Tip = " & PreparaStr("S")
                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                strDatos = strDoc
                Actualiza_datos()
                dapDoc.Dispose()

                ' For a previous-year document the connection is switched to the current year
                ' here, so the "X" rows go to the current-year database. The switch back follows
                ' right after the inserts.
                If strTip = "F" Or strTip = "N" Then
                    If bolFacAnoAnt Then
                        modAno = modAnoAct
                        Asignar_ConexionAno()
                    End If

                    ' When position 56 of modVecFac is "1", two "X" rows are written. The first
                    ' has 1 in the field after decTotSub, and the second has 0 and also carries
                    ' the customs fields.
                    If Mid(modVecFac, 56, 1) = "1" Then
                        ' The first "X" row depends on the date. A document dated in the current
                        ' month and year gets strFechaG4 in the date slot after that flag, and any
                        ' other date gets strFechaG.
                        If DateAndTime.Month(CDate(dtpFec.Text)) = DateAndTime.Month(DateAndTime.Today.Date) And _
                        DateAndTime.Year(CDate(dtpFec.Text)) = DateAndTime.Year(DateAndTime.Today.Date) Then
                            ' INSERT ... VALUES has no column list, so the values must follow the
                            ' physical column order of OpeDoc. A column added to or reordered in
                            ' the table would shift every later value.
                            strDoc = "INSERT INTO OpeDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr("X") & "," & _
                                     PreparaStr(txtPrv.Text) & "," & PreparaStr(strFactura) & "," & _
                                     PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(txtAlm.Text) & "," & _
                                     PreparaStr("000") & "," & PreparaStr(strFechaG) & "," & _
                                     PreparaStr(0) & "," & PreparaStr(decTca) & "," & _
                                     PreparaStr(0) & "," & PreparaStr(decPiv) & "," & _
                                     PreparaStr(decTotIva) & "," & PreparaStr(strMon) & "," & _
                                     PreparaStr("") & "," & _
                                     PreparaStr(strFechaG2) & "," & PreparaStr("") & "," & _
                                     PreparaStr(txtTabIva.Text) & "," & _
                                     PreparaStr(modClavePol) & "," & PreparaStr(strHoj) & "," & _
                                     PreparaStr(strOrd) & "," & PreparaStr(strAge) & "," & PreparaStr(strCC) & "," & _
                                     PreparaStr(strPedImp) & "," & PreparaStr(strFecImp) & "," & _
                                     PreparaStr(strAduImp) & "," & PreparaStr(strCadOri) & "," & PreparaStr(strSelDig) & "," & _
                                     PreparaStr(strFecDoc) & "," & PreparaStr(strNumCer) & "," & PreparaStr(strNumApr) & "," & PreparaStr(strAnoApr) & "," & PreparaStr(strSerie) & "," & _
                                     PreparaStr(decTotSub) & "," & PreparaStr(1) & "," & PreparaStr(strFechaG4) & "," & PreparaStr(mUuid) & "," & PreparaStr(mFecCert) & "," & _
                                     PreparaStr(mQrcode) & "," & PreparaStr(mCadOriCerSat) & "," & PreparaStr(mSelloSat) & "," & PreparaStr(mCertSat) & "," & PreparaStr(strRegFis) & "," & PreparaStr(strForPag) & "," & PreparaStr(strMetPag) & "," & PreparaStr(strCtaPag) & "," & PreparaStr(strNumSuc) & "," & _
                                     PreparaStr(strStaRem) & "," & PreparaStr(strStaPagRem) & "," & PreparaStr(strFacPagRem) & "," & _
                                     PreparaStr(Format(datFecPagRem.Date, "yyyyMMdd").ToString) & "," & PreparaStr(decTotSub) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mTipoFac) & "," & _
                                     PreparaStr(0) & ")"
                            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                            strDatos = strDoc : strMsgLog = "ManCancFac Proceso_Borrar 1 Fact Elec" : Actualiza_datos()
                            dapDoc.Dispose()
                        Else
                            ' Identical to the statement above except for the date slot after
                            ' PreparaStr(1) and the log label.
                            strDoc = "INSERT INTO OpeDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr("X") & "," & _
                                     PreparaStr(txtPrv.Text) & "," & PreparaStr(strFactura) & "," & _
                                     PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(txtAlm.Text) & "," & _
                                     PreparaStr("000") & "," & PreparaStr(strFechaG) & "," & _
                                     PreparaStr(0) & "," & PreparaStr(decTca) & "," & _
                                     PreparaStr(0) & "," & PreparaStr(decPiv) & "," & _
                                     PreparaStr(decTotIva) & "," & PreparaStr(strMon) & "," & _
                                     PreparaStr("") & "," & _
                                     PreparaStr(strFechaG2) & "," & PreparaStr("") & "," & _
                                     PreparaStr(txtTabIva.Text) & "," & _
                                     PreparaStr(modClavePol) & "," & PreparaStr(strHoj) & "," & _
                                     PreparaStr(strOrd) & "," & PreparaStr(strAge) & "," & PreparaStr(strCC) & "," & _
                                     PreparaStr(strPedImp) & "," & PreparaStr(strFecImp) & "," & _
                                     PreparaStr(strAduImp) & "," & PreparaStr(strCadOri) & "," & PreparaStr(strSelDig) & "," & _
                                     PreparaStr(strFecDoc) & "," & PreparaStr(strNumCer) & "," & PreparaStr(strNumApr) & "," & PreparaStr(strAnoApr) & "," & PreparaStr(strSerie) & "," & _
                                     PreparaStr(decTotSub) & "," & PreparaStr(1) & "," & PreparaStr(strFechaG) & "," & PreparaStr(mUuid) & "," & PreparaStr(mFecCert) & "," & _
                                     PreparaStr(mQrcode) & "," & PreparaStr(mCadOriCerSat) & "," & PreparaStr(mSelloSat) & "," & PreparaStr(mCertSat) & "," & PreparaStr(strRegFis) & "," & PreparaStr(strForPag) & "," & PreparaStr(strMetPag) & "," & PreparaStr(strCtaPag) & "," & PreparaStr(strNumSuc) & "," & _
                                     PreparaStr(strStaRem) & "," & PreparaStr(strStaPagRem) & "," & PreparaStr(strFacPagRem) & "," & _
                                     PreparaStr(Format(datFecPagRem.Date, "yyyyMMdd").ToString) & "," & PreparaStr(decTotSub) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mTipoFac) & "," & _
                                     PreparaStr(0) & ")"
                            dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                            strDatos = strDoc : strMsgLog = "ManCancFac Proceso_Borrar 2 Fact Elec" : Actualiza_datos()
                            dapDoc.Dispose()
                        End If
                        ' The second "X" row places txtPed and txtAdu in the two slots that the
                        ' first row leaves blank, and it trims the policy, sheet, order, agent and
                        ' cost-centre values.
                        strDoc = "INSERT INTO OpeDoc VALUES (" & PreparaStr(strClave) & "," & PreparaStr("X") & "," & _
                                 PreparaStr(txtPrv.Text) & "," & PreparaStr(strFactura) & "," & _
                                 PreparaStr(lblPrv.Text.Trim) & "," & PreparaStr(txtAlm.Text) & "," & _
                                 PreparaStr("000") & "," & PreparaStr(strFechaG) & "," & _
                                 PreparaStr(0) & "," & PreparaStr(decTca) & "," & _
                                 PreparaStr(0) & "," & PreparaStr(decPiv) & "," & _
                                 PreparaStr(decTotIva) & "," & PreparaStr(strMon) & "," & _
                                 PreparaStr(txtPed.Text.Trim) & "," & _
                                 PreparaStr(strFechaG2) & "," & PreparaStr(txtAdu.Text.Trim) & "," & _
                                 PreparaStr(txtTabIva.Text) & "," & _
                                 PreparaStr(modClavePol.Trim) & "," & PreparaStr(strHoj.Trim) & "," & _
                                 PreparaStr(strOrd.Trim) & "," & PreparaStr(strAge.Trim) & "," & PreparaStr(strCC.Trim) & "," & _
                                 PreparaStr(strPedImp) & "," & PreparaStr(strFecImp) & "," & _
                                 PreparaStr(strAduImp) & "," & PreparaStr(strCadOri) & "," & PreparaStr(strSelDig) & "," & _
                                 PreparaStr(strFecDoc) & "," & PreparaStr(strNumCer) & "," & PreparaStr(strNumApr) & "," & PreparaStr(strAnoApr) & "," & PreparaStr(strSerie) & "," & _
                                 PreparaStr(decTotSub) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG4) & "," & PreparaStr(mUuid) & "," & PreparaStr(mFecCert) & "," & _
                                 PreparaStr(mQrcode) & "," & PreparaStr(mCadOriCerSat) & "," & PreparaStr(mSelloSat) & "," & PreparaStr(mCertSat) & "," & PreparaStr(strRegFis) & "," & PreparaStr(strForPag) & "," & PreparaStr(strMetPag) & "," & PreparaStr(strCtaPag) & "," & PreparaStr(strNumSuc) & "," & _
                                 PreparaStr(strStaRem) & "," & PreparaStr(strStaPagRem) & "," & PreparaStr(strFacPagRem) & "," & _
                                 PreparaStr(Format(datFecPagRem.Date, "yyyyMMdd").ToString) & "," & PreparaStr(decTotSub) & "," & PreparaStr(0) & "," & PreparaStr(0) & "," & PreparaStr(mTipoFac) & "," & _
                                 PreparaStr(0) & ")"
                        dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDOpe)
                        strDatos = strDoc : strMsgLog = "ManCancFac Proceso_Borrar 3 Fact Elec" : Actualiza_datos()
                        dapDoc.Dispose()
                    End If
                    ' Returns to the previous-year connection, so the policy and receivable steps
                    ' below act on the year the document belongs to.
                    If bolFacAnoAnt Then
                        modAno = modAnoAnt
                        Asignar_ConexionAno()
                    End If
                    ' Cancela la poliza
                    If Mid(modVecFac, 33, 1) = "1" Then
                        If Len(strPol) <> 0 Then
                            If modStaCnx = "1" Then
                                ' These policy statements go through cnnBDCnt and
                                ' Actualiza_datosCnt instead of the operations connection.
                                strDoc = "UPDATE CntPol SET CntPol_Uuid = " & PreparaStr("") & " WHERE CntPol_Clave = " & PreparaStr(strPol)
                                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                                strDatos = strDoc : Actualiza_datosCnt()
                                dapDoc.Dispose()
                                strDoc = "UPDATE CntCdx SET CntCdx_Nom = " & PreparaStr("C A N C E L A D O") & _
                                         " ,CntCdx_Des = " & PreparaStr("C A N C E L A D O") & _
                                         " ,CntCdx_Deb = " & PreparaStr(0) & _
                                         " ,CntCdx_Hab = " & PreparaStr(0) & _
                                         " ,CntCdx_Uuid = " & PreparaStr("") & _
                                         " WHERE CntCdx_Clave = " & PreparaStr(strPol)
                                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                                strDatos = strDoc : Actualiza_datosCnt()
                                dapDoc.Dispose()
                            End If
                        End If
                    End If
                    ' borra la poliza
                    If Mid(modVecFac, 19, 1) = "1" Then
                        If Len(strPol) <> 0 Then
                            If modStaCnx = "1" Then
                                strDoc = "DELETE CntPol WHERE CntPol_Clave = " & PreparaStr(strPol)
                                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                                strDatos = strDoc : Actualiza_datosCnt()
                                dapDoc.Dispose()
                                strDoc = "DELETE CntCdx WHERE CntCdx_Clave = " & PreparaStr(strPol)
                                dapDoc.DeleteCommand = New SqlCommand(strDoc, cnnBDCnt)
                                strDatos = strDoc : Actualiza_datosCnt()
                                dapDoc.Dispose()
                            End If
                        End If
                    End If
                    If strTip = "F" Or strTip = "N" Then
                        If modStaCnxCxc = "1" Then
                            ' Borrar_Cxc removes the receivable only when modStaCnxCxc is "1". If
                            ' it is not, the receivable is left as it was.
                            Borrar_Cxc()
                        End If
                    End If
                End If
                Try
                    ' Replaces characters that cannot appear in file names, then collapses double
                    ' spaces in a single pass. "A.-B" becomes "A  B" and then "A B", while a run
                    ' of four spaces only shrinks to two. The empty catch lets a failure keep the
                    ' untouched name.
                    mCli = Replace(mCli, ".", " ") : mCli = Replace(mCli, "-", " ") : mCli = Replace(mCli, ",", " ")
                    mCli = Replace(mCli, "'", " ") : mCli = Replace(mCli, "\", " ") : mCli = Replace(mCli, "/", " ")
                    mCli = Replace(mCli, ":", " ") : mCli = Replace(mCli, "*", " ") : mCli = Replace(mCli, "?", " ")
                    mCli = Replace(mCli, "<", " ") : mCli = Replace(mCli, ">", " ") : mCli = Replace(mCli, "|", " ")
                    mCli = Replace(mCli, Chr(34), " ") : mCli = Replace(mCli, "  ", " ")
                Catch ex As Exception
                End Try
                ' Reasignar_PathPdf runs with modAno set to the document's year before the paths
                ' are built. The block after the Select restores the current year.
                If bolFacAnoAnt Then
                    modAno = modAnoAnt
                    Reasignar_PathPdf()
                End If
                Select Case strTip
                    Case "F", "N"
                        If Mid(modVecFac, 56, 1) = "1" Then
                            ' The cancelled copy adds "C" right after the folio. With mFeSer "A"
                            ' and mFac "123", the names start "A123 " and "A123C ", followed by
                            ' the date and the customer name.
                            strPdf1 = mPathPdf & mFeSer & mFac & " " & mFec & " " & mCli & ".pdf"
                            strPdf2 = mPathPdf & mFeSer & mFac & "C " & mFec & " " & mCli & ".pdf"
                            strMarcaAgua = strPF & strDirSie & "\Facturación\Logos\Cancelado.png"
                            Try
                                ' Errors from the watermark and from the delete are ignored, so a
                                ' missing file does not stop the log entry. The original is
                                ' deleted only after the watermarked copy is written.
                                AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                                Kill(strPdf1)
                            Catch ex As Exception
                            End Try
                            ' bolInter is cleared before the optional e-mail. The log text below
                            ' reports internet problems whenever it is False, including when
                            ' positions 59 and 60 are both off and no mail was tried.
                            bolInter = False
                            If Mid(modVecFac, 59, 1) = "1" Or Mid(modVecFac, 60, 1) = "1" Then
                                Dim frmMan As frmFac_ManEnviando
                                frmMan = New frmFac_ManEnviando
                                frmMan.Show("Enviando Email...")
                                ' The watermarked copy strPdf2 is attached. Enviar_Correo's result
                                ' decides both the warning and the log wording.
                                bolInter = frmFac_ManEmail2.Enviar_Correo(strEmail1, strEmail2, mFac & " " & mFec & mAsuEmi, mMsgEmi, strPdf2)
                                If bolInter = False Then
                                    Beep()
                                    MessageBox.Show("Hay problemas con el internet." & Chr(13) & _
                                                    "No se envió el correo electrónico.", "Correo electrónico no enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                                ' The "sending" window is hidden whether or not the mail went out.
                                frmMan.Hide()
                            End If
                        End If
                    ' Sales notes use their own folder, no series prefix and a different watermark
                    ' image. They are not emailed.
                    Case "K"
                        strPdf1 = mPathNotVta & mFac & " " & mFec & " " & mCli & ".pdf"
                        strPdf2 = mPathNotVta & mFac & "C " & mFec & " " & mCli & ".pdf"
                        strMarcaAgua = strPF & strDirSie & "\Facturación\Logos\CanceladoNota.png"
                        Try
                            AddWatermarkImage(strPdf1, strPdf2, strMarcaAgua)
                            Kill(strPdf1)
                        Catch ex As Exception
                        End Try
                End Select
                ' Restores the current year, then rebuilds the PDF paths and the connection for
                ' it, so the form is left pointing at the current year.
                If bolFacAnoAnt Then
                    modAno = modAnoAct
                    Reasignar_PathPdf()
                    Asignar_ConexionAno()
                End If
                ' strTipo "B" and strActividad are the inputs Registra_seguridad reads for the log
                ' entry.
                strTipo = "B"
                Select Case strTip
                    Case "F"
                        If bolInter = False Then
                            strActividad = "Baja: Cancelación Factura " & txtFac.Text & " " & dtpFec.Text & ", " & _
                            txtPrv.Text & " " & lblPrv.Text.Trim & ",  -  Problemas con internet."
                        Else
                            strActividad = "Baja: Cancelación Factura " & txtFac.Text & " " & dtpFec.Text & ", " & _
                            txtPrv.Text & " " & lblPrv.Text.Trim & ",  -  Notificado por E-mail a " & strEmail1.Trim
                        End If
                    Case "N"
                        If bolInter = False Then
                            strActividad = "Baja: Cancelación Nota de crédito " & txtFac.Text & " " & dtpFec.Text & ", " & _
                            txtPrv.Text & " " & lblPrv.Text.Trim & ",  -  Problemas con internet."
                        Else
                            strActividad = "Baja: Cancelación Nota de crédito " & txtFac.Text & " " & dtpFec.Text & ", " & _
                            txtPrv.Text & " " & lblPrv.Text.Trim & ",  -  Notificado por E-mail a " & strEmail1.Trim
                        End If
                    Case "K"
                        strActividad = "Baja: Cancelación Nota de Venta " & txtFac.Text & " " & dtpFec.Text & ", " & _
                        txtPrv.Text & " " & lblPrv.Text.Trim
                End Select
                ' The activity text is cut to its first 200 characters, so a 230-character
                ' description keeps only characters 1 to 200.
                If Len(strActividad) > 200 Then
                    strActividad = Mid(strActividad, 1, 200)
                End If
                Registra_seguridad()
                Beep()
                ' Proceso_Inicial runs only after every step succeeded. After an exception the
                ' form keeps the document that was on screen.
                Proceso_Inicial()
            Catch ex As Exception
                ' Only the exception text is shown. Database statements sent before the failure
                ' are not undone in this routine.
                MessageBox.Show(ex.Message.ToString)
                ' A previous-year document that failed midway gets back the year, PDF path and
                ' connection it was shown with, whichever of them the steps above had switched.
                If bolFacAnoAnt Then
                    modAno = modAnoAnt
                    Asignar_ConexionAno()
                    modAno = modAnoAct
                    Reasignar_PathPdf()
                End If
            Finally
                dapDoc.Dispose()
            End Try
        End If
    End Sub

End Class
