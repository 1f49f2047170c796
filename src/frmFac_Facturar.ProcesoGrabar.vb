' Saves an invoice from the form: it fixes the folio, gathers the fiscal fields, optionally stamps
' through the selected provider, builds the QR text, and then writes the policy, document,
' receivable and related records. Single-character flags at fixed positions in modVecFac decide
' which steps run. The steps share form-level fields such as strFolio, mUuid, bolTimbrar, mQrcode
' and decTotTot, which one routine sets and a later one reads, so their order matters.
' AsigarCampos_FacElec prepares the cleaned RFCs and the signed original string before stamping.
' Leer_Doc2 loads the query in strDoc2 into a DataView.
Imports System.Diagnostics.Process
Imports System.IO.StreamWriter
Imports LorvaTo.CFD
Imports System.Xml
Imports System.Text
Imports iTextSharp.text.pdf

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save as a fixed sequence. When stamping fails, it deletes the XML and logs
    ''' the error, then either stops (flag 93) or registers the folio as not stamped and reloads the
    ''' next one, so nothing else is written.
    ''' </summary>
    Private Sub Proceso_Grabar()
        Asignar_strIncFolio()
        Generar_FolioAntesDeTimbrar()
        ' A folio longer than the configured width widens the width to 8. Zeros are then padded on
        ' the left, for example width 6 and folio 42 give "000042".
        If Len(intFolio.ToString) > modintDigFac Then
            modintDigFac = 8
        End If
        strFolio = StrDup(modintDigFac - Len(intFolio.ToString), "0") + intFolio.ToString
        ' The CInt round trip removes the leading zeros, so mFeFol gets "42" while txtFac shows
        ' "000042".
        mFeFol = CInt(strFolio).ToString.Trim
        txtFac.Text = strFolio
        Asignar_StrCon()
        ' This dd-MM-yyyy date is part of the XML file name that is rebuilt when stamping fails.
        mFec = Format(Me.dtpFec.Value.Date, "dd-MM-yyyy").ToString
        mRegFis = cmbRegFis.SelectedItem
        mForPag = cmbForPag.SelectedItem
        mMetPag = cmbMetPag.SelectedItem
        mUsoCfdi = cmbUsoCfdi.SelectedItem
        mMetPagDes = lblMetPag.Text
        Try
            mCtaPag = txtCtaPag.Text.Trim
        Catch ex As Exception
            mCtaPag = "0000"
        End Try
        ' A blank account, or one that cannot be read, is stored as "0000".
        If Len(mCtaPag) = 0 Then
            mCtaPag = "0000"
        End If
        If radCon.Checked = True Then
            strCc = "0"
            strNomCc = "CONTADO"
        Else
            strCc = "1"
            strNomCc = "CREDITO"
        End If
        AsigarCampos_FacElec()
        mNomPac = ""
        ' Flag 64 turns stamping on. Without it, every stamp-related field is cleared in the Else
        ' branch, so no earlier UUID or seal is carried into the document.
        If Microsoft.VisualBasic.Mid(modVecFac, 64, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            bolTimbrar = False
            strMsgTim = ""
            ' bolTimbrar was just set to False, so a case that calls nothing leaves it False and
            ' takes the failure path below. This applies to provider 2 and to provider 0 when flag
            ' 96 is off.
            Select Case mNumPac
                Case 0 'Solución Factible
                    mNomPac = "Solución Factible"
                    If Microsoft.VisualBasic.Mid(modVecFac, 96, 1) = "1" Then
                        Timbrar40()
                    Else
                        Exit Select
                    End If
                Case 1 'BuzónFiscal.com
                    mNomPac = "Buzón Fiscal"
                    BuzonFiscal()
                Case 2 'EDICOM
                    mNomPac = "Edicom"
            End Select
            Cursor.Current = Cursors.Default
            Try
                ' A UUID that is not 36 characters counts as a failure even if the provider set
                ' bolTimbrar to True.
                If Len(mUuid) <> 36 Then
                    bolTimbrar = False
                End If
            Catch ex As Exception
                bolTimbrar = False
            End Try
            If bolTimbrar = False Then
                Asignar_mCli()
                ' Rebuilds the XML name from series, folio, date and client, so the partly written
                ' file can be deleted.
                strDocXml = mPathCfd + mFeSer + mFac + " " + mFec + " " + mCli + ".xml"

                Try
                    Microsoft.VisualBasic.Kill(strDocXml)
                Catch ex As Exception
                End Try
                MessageBox.Show(strMsgTim + vbCr + vbCr + "Verique que haya internet." + vbCr, "Timbre NO autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Try
                    Microsoft.VisualBasic.Kill("c:\SierraDocs\" + "ErrorTimbrado.Msg")
                Catch ex As Exception
                End Try
                Grabar_ErrLogMsg()
                ' With flag 93 on, the routine stops and keeps the current folio. Otherwise the
                ' folio is recorded as not stamped, and the next one is read into strFolio and
                ' shown.
                If Mid(modVecFac, 93, 1) = "1" Then
                    Exit Sub
                End If
                Registrar_FolioNoTimbrado()
                Proceso_LeerFolio()
                txtFac.Text = strFolio
                Exit Sub
            Else
                ' A "0" at position 73 shows the success message; any other value stays silent.
                If Microsoft.VisualBasic.Mid(modVecFac, 73, 1) = "0" Then
                    MessageBox.Show("Factura timbrada con exito.", "Timbre autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            ' The QR text joins the issuer RFC, the receiver RFC, the total and the UUID as query
            ' parameters.
            strLinea = "?re=" + modRfcX
            strLinea = strLinea + "&rr=" + mCliRfcX
            strImp = decTotTot.ToString
            ' decTotTot is rounded in place, so every later step sees the rounded total.
            decTotTot = Math.Round(decTotTot, 2)
            decEnt = Int(decTotTot)
            decDec = decTotTot - decEnt
            strEnt = decEnt.ToString.Trim
            strDec = decDec.ToString.Trim
            ' Cutting the first two characters of "0.xx" leaves only the decimals. For example,
            ' 1234.5 gives "5", then "0000001234" and "500000", so tt becomes "0000001234.500000".
            ' A whole total gives "0" here and ends as "000000".
            strDec = Microsoft.VisualBasic.Mid(strDec, 3)
            strEnt = StrDup(10 - Len(strEnt), "0") + strEnt
            strDec = strDec + StrDup(6 - Len(strDec), "0")
            strImp = strEnt + "." + strDec
            strLinea = strLinea + "&tt=" + strImp
            strLinea = strLinea + "&id=" + mUuid

            ' With flag 96 on, the mQrcode already set during stamping is kept. Otherwise the QR
            ' text is written to a file and passed to QRCode.exe.
            If Microsoft.VisualBasic.Mid(modVecFac, 96, 1) = "1" Then
                mQrcode = mQrcode
            Else
                mQrcode = strLinea
                ' File number 1 is opened in Output mode, so it replaces the file's contents each
                ' time.
                FileOpen(1, modPathBmp + "\" + modQrCodeTxt, OpenMode.Output)
                Print(1, strLinea)
                FileClose(1)
                Try
                    proLoc = New Process
                    proLoc.StartInfo.FileName = strPF + strDirSie + "\Facturación\QRCode.exe"
                    proLoc.StartInfo.Arguments = mQrcode                   'Valor que recibe como parametro la aplicacion
                    proLoc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    proLoc.Start()                              'Iniciamos la aplicacion
                    ' WaitForExit blocks until the executable ends, so the save continues only
                    ' after it has finished.
                    proLoc.WaitForExit()                        'Esperamos hasta que proceso termine
                    proLoc.Close()                              'Cerramos el proceso
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        Else
            mUuid = ""
            mFecCert = ""
            mQrcode = ""
            mCadOriCerSat = ""
            mSelloSat = ""
            mCertSat = ""
        End If

        ' Runs before the policy and the document are written, so both get the converted amounts.
        If radD.Checked = True Then
            Convierte_a_Pesos()
        End If
        ' The policy is written only with an accounting connection and flag 50 not set. It is
        ' created before Grabar_Doc and updated after it; in every other case strClavePol is left
        ' empty.
        If staCnx = "1" Then
            If Mid(modVecFac, 50, 1) <> "1" Then
                Grabar_poliza()
            Else
                strClavePol = ""
            End If
        Else
            strClavePol = ""
        End If
        Convertir_Cdx_a_Neto()
        Calcular_Cms()
        Grabar_Doc()
        If staCnx = "1" Then
            If Mid(modVecFac, 50, 1) <> "1" Then
                Actualizar_Poliza()
            End If
        End If
        If Mid(modVecFac, 109, 1) = "1" Then
            Crear_DocCsv()
        Else
            strArch = ""
        End If
        ' Moves the order CSV into Bak by copying it and then deleting it. Both errors are
        ' swallowed, so a missing file is ignored, and the delete runs even if the copy failed.
        strFechaG = Format(datFecAr, "dd-MM-yyyy").ToString
        strFuente = mPathDocTrf + "Receptor\" + "OC F" + strFolAr + " " + strFechaG + " P" + strPrvAr + " C" + strCliAr + ".csv"
        strDestino = mPathDocTrf + "Receptor\" + "Bak\" + "OC F" + strFolAr + " " + strFechaG + " P" + strPrvAr + " C" + strCliAr + ".csv"
        Try
            FileCopy(strFuente, strDestino)
        Catch ex As Exception
        End Try
        Try
            Microsoft.VisualBasic.Kill(strFuente)
        Catch ex As Exception
        End Try

        Exhibir_PedidosPendientes()

        ' These run only when an order is linked. The second status update depends on strSta being
        ' "1" after Carga_Status.
        If lblOc.Text <> "" Then
            Actualizar_StatusFac()
            Actualizar_Presupuesto()
            Leer_Presupuesto2()
            Carga_Status()
            If strSta = "1" Then
                Actualizar_StatusFac2()
            End If
        End If

        If radCre.Checked = True Then
            If staCnxCxc = "1" Then
                ' Leer_DocCxc sets bolExisteDoc. A folio that is already in receivables is
                ' reported and not written again.
                Leer_DocCxc()
                If bolExisteDoc Then
                    MessageBox.Show("El documento " + txtFac.Text.Trim + " ya existe en Cuentas por Cobrar." + vbCr + _
                                    "No fué registrada la factura.", "Factura no registrada en Cuentas por Cobrar.", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    If mBolNotaDeCredito Then
                        Grabar_DocCxcNC()
                    Else
                        Grabar_DocCxc()
                    End If
                End If
            End If
        End If
        If modPol = 1 Then
            Actualiza_Pol()   'actualizar pólizas
        End If
        ' modPol is reset whether or not policies were updated.
        modPol = 0
        ' yyyyMMdd strings compare in date order, so the filter keeps the range from mdatFec1 to
        ' mdatFec2, both ends included.
        strFechaGrem = Format(CDate(dtpFec.Text), "yyyyMMdd").ToString 'Cambia formato de fecha para comparar
        strFechaG1 = Format(mdatFec1.Date, "yyyyMMdd").ToString
        strFechaG2 = Format(mdatFec2.Date, "yyyyMMdd").ToString
        strFilFec = "(OpeDoc_Fec >= " + PreparaStr(strFechaG1) + " AND OpeDoc_Fec <= " + PreparaStr(strFechaG2) + ")"
        strNumFacRem = txtFac.Text.Trim
        If mBolSal = True Then                'actualizar documento pendiente de cobro
            ' Mode 0 marks as paid every unpaid remission of type S for this client in the date
            ' range. Mode 1 marks only the record whose key is modClave. Any other mode changes
            ' nothing.
            Select Case mRem
                Case 0
                    strOc = "UPDATE OpeDoc " + _
                    "SET OpeDoc_StaPagRem = " + PreparaStr("1") + " ," + _
                    "OpeDoc_FacPagRem = " + PreparaStr(strNumFacRem) + " ," + _
                    "OpeDoc_FecPagRem = " + PreparaStr(strFechaGrem) + " " + _
                    "WHERE " + strFilFec + " AND " + _
                    "OpeDoc_StaRem = " + PreparaStr("1") + " AND " + _
                    "OpeDoc_Tip = " + PreparaStr("S") + " AND " + _
                    "OpeDoc_StaPagRem = " + PreparaStr("0") + " AND " + _
                    "OpeDoc_Num = " + PreparaStr(mCliFac)
                    dapOc.UpdateCommand = New SqlClient.SqlCommand(strOc, cnnBDOpe)
                    strDatos = strOc
                    Actualiza_datos()
                Case 1
                    strOc = "UPDATE OpeDoc " + _
                    "SET OpeDoc_StaPagRem = " + PreparaStr("1") + " ," + _
                    "OpeDoc_FacPagRem = " + PreparaStr(strNumFacRem) + " ," + _
                    "OpeDoc_FecPagRem = " + PreparaStr(strFechaGrem) + " " + _
                    "WHERE OpeDoc_Cve = " + PreparaStr(modClave)
                    dapOc.UpdateCommand = New SqlClient.SqlCommand(strOc, cnnBDOpe)
                    strDatos = strOc
                    Actualiza_datos()
            End Select
        End If
        ' Flag 66 with a sale folio inserts a row into PolFdo. An unreadable total is stored as 0.
        If Microsoft.VisualBasic.Mid(modVecFac, 66, 1) = "1" Then 'Facturar en Pólizas Fondo de Ahorro
            If lblFolVta.Text <> "" Then
                Try
                    decImp = CDec(lblTot.Text)
                Catch ex As Exception
                    decImp = 0
                End Try
                strDesc = "FACTURADO"
                ' VALUES is positional, so the order must match the columns of PolFdo. The date is
                ' strFechaG, taken from datFecAr and not from the invoice date.
                strCdx = "INSERT INTO " + "PolFdo" + " VALUES (" + PreparaStr(strNumFac) + "," + _
                PreparaStr(lblFolVta.Text) + "," + _
                PreparaStr(strFechaG) + "," + _
                PreparaStr(CStr(decImp)) + "," + _
                PreparaStr(CStr(decTca)) + "," + _
                PreparaStr(strDesc) + ")"
                dapPol.InsertCommand = New SqlClient.SqlCommand(strCdx, cnnBDPol)
                strDatos = strCdx
                Actualiza_datos2()
            End If
        End If

        Beep()
    End Sub
    ''' <summary>
    ''' Runs strDoc2 on its own connection and keeps the table's DefaultView in davDoc2 for callers.
    ''' On error it shows the message and davDoc2 keeps its previous value.
    ''' </summary>
    Private Sub Leer_Doc2()
        Try
            cnnBDOpeDoc2.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc2.Open()
            dapDoc2.SelectCommand = New SqlClient.SqlCommand(strDoc2, cnnBDOpeDoc2)
            dasDoc2 = New DataSet
            dapDoc2.Fill(dasDoc2, "tabDoc2")
            If Not dasDoc2 Is Nothing Then
                davDoc2 = New DataView
                davDoc2 = dasDoc2.Tables("tabDoc2").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapDoc2.Dispose()
            dasDoc2.Dispose()
            cnnBDOpeDoc2.Close()
            cnnBDOpeDoc2.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the stamping fields. The document date is the picker's date joined with the current
    ''' time, in yyyy-MM-ddTHH:mm:ss format.
    ''' </summary>
    Private Sub AsigarCampos_FacElec()
        'Datos necesarios para timbrar. Requeridos por Buzón Fiscal y Solución Factible
        mFeFecDoc = Format(dtpFec.Value.Date, "yyyy-MM-dd") + "T" + Format(TimeOfDay, "HH:mm:ss")

        mFac = txtFac.Text.Trim
        mCli = lblCli.Text.Trim
        ' Flag 56 enables the fiscal data. Both RFCs lose spaces, hyphens, dots, commas and
        ' apostrophes and are then cut to 13 characters; for example "ABC-010101 XY1" becomes
        ' "ABC010101XY1".
        If Microsoft.VisualBasic.Mid(modVecFac, 56, 1) = "1" Then
            modRfcX = modRfc
            Try
                modRfcX = Replace(modRfcX, "    ", "")
                modRfcX = Replace(modRfcX, "   ", "")
                modRfcX = Replace(modRfcX, "  ", "")
                modRfcX = Replace(modRfcX, " ", "")
                modRfcX = Replace(modRfcX, "-", "")
                modRfcX = Replace(modRfcX, ".", "")
                modRfcX = Replace(modRfcX, ",", "")
                modRfcX = Replace(modRfcX, "'", "")
            Catch ex As Exception
            End Try
            Try
                If Len(modRfcX.Trim) > 13 Then
                    modRfcX = Mid(modRfcX, 1, 13)
                End If
            Catch ex As Exception
            End Try

            mCliRfcX = mCliRfc
            Try
                mCliRfcX = Replace(mCliRfcX, "    ", "")
                mCliRfcX = Replace(mCliRfcX, "   ", "")
                mCliRfcX = Replace(mCliRfcX, "  ", "")
                mCliRfcX = Replace(mCliRfcX, " ", "")
                mCliRfcX = Replace(mCliRfcX, "-", "")
                mCliRfcX = Replace(mCliRfcX, ".", "")
                mCliRfcX = Replace(mCliRfcX, ",", "")
                mCliRfcX = Replace(mCliRfcX, "'", "")
            Catch ex As Exception
            End Try
            Try
                If Len(mCliRfcX.Trim) > 13 Then
                    mCliRfcX = Mid(mCliRfcX, 1, 13)
                End If
            Catch ex As Exception
            End Try

            ' With flag 96 on, the method returns after cleaning the RFCs and builds no original
            ' string or mFeSelDig here.
            If Microsoft.VisualBasic.Mid(modVecFac, 96, 1) = "1" Then
                Exit Sub
            End If

            'Crear la cadena original
            If Microsoft.VisualBasic.Mid(modVecFac, 64, 1) = "1" Then 'Realizar timbrado
                ' The original string has to exist first, because mFeCadOri is then passed to
                ' CryptoCFD.Cifrar with the key path and password, and the result is stored in
                ' mFeSelDig.
                Crear_CadenaOriginalCfdi()
                mFeSelDig = CryptoCFD.Cifrar(mFeRutSel, New StringBuilder(mFeSelPsw), mFeCadOri)
            End If
        Else
            ' Clearing both fields keeps values from an earlier invoice out of this one.
            mFeSelDig = ""
            mFeCadOri = ""
        End If
    End Sub
End Class
