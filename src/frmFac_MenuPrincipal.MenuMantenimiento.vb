' Handles the main form's report and maintenance menus and reads license and server settings from
' the parameters table. Nearly every handler follows one pattern: show the wait cursor, set shared
' module-level flags such as modTip, modRep, modStaRep, mSta or mRecEle, open a dialog with
' ShowDialog, dispose it, then clear the flags. ShowDialog is modal, so flags set before the call
' hold for the whole dialog, and the resets after it run only once the dialog has closed. Some
' handlers then refresh main-form state, such as the parameters, the period label or the invoicing
' logo.
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Shared.ParameterFieldDiscreteOrRangeKind

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' modTip 5 and modRep are set before ShowDialog so they are in place while the dialog runs.
    ''' The four handlers that open frmFac_ConsultarAnualIns differ only in modRep: 44, 30, 31 and
    ''' 26. modStaRep is 1 only while the dialog is open and is set back to 0 afterwards.
    ''' </summary>
    Private Sub RepAnuPorAgenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnuPorAgenteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAnualIns
        modTip = 5
        modRep = 44
        modStaRep = 1
        Fac.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so each handler disposes it
        ' explicitly once the call returns.
        Fac.Dispose()
        modStaRep = 0
    End Sub

    ''' <summary>
    ''' Same sequence as the handler above, with modRep 30.
    ''' </summary>
    Private Sub RepAnuPorClienteToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnuPorClienteToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAnualIns
        modTip = 5
        modRep = 30
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
    End Sub

    ''' <summary>
    ''' Same sequence, with modRep 31.
    ''' </summary>
    Private Sub RepAnuPorGrupoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnuPorGrupoToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAnualIns
        modTip = 5
        modRep = 31
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
    End Sub

    ''' <summary>
    ''' Same sequence, with modRep 26.
    ''' </summary>
    Private Sub RepAnuPorTiponToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepAnuPorTiponToolStripMenuItem1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAnualIns
        modTip = 5
        modRep = 26
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
    End Sub

    ''' <summary>
    ''' mRecEle is cleared and modTip set to 0 before frmFac_ConsultarFacturas opens. The three
    ''' handlers that use that form differ only in modRep: 20, 21 and 45.
    ''' </summary>
    Private Sub RepClientesPorInsumoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepClientesPorInsumoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim Fac As New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 20
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepInsumosPorClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepInsumosPorClienteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim Fac As New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 21
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepClientesPorAgenteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepClientesPorAgenteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        mRecEle = 0
        Dim Fac As New frmFac_ConsultarFacturas
        modTip = 0
        modRep = 45
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the dialog without setting any shared flags, so it runs with whatever values those
    ''' flags already hold.
    ''' </summary>
    Private Sub RepCostoDeVentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepCostoDeVentasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarCostoVenta
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepFacturasYCostoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepFacturasYCostoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarFacCto
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' frmFac_ReimprimeFactura is also opened by the monthly report handler with mSta "1". Here
    ''' mSta is "0", and modRep and modTip are cleared first.
    ''' </summary>
    Private Sub RepConsFacturasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConsFacturasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ReimprimeFactura
        modRep = 0
        modTip = 0
        mSta = "0"
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepConsPresupuestosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConsPresupuestosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarPresupuestos
        modRep = 0
        modTip = 0
        Fac.ShowDialog()
        Fac.Dispose()
        ' Parameters are read again after the dialog closes, so the main form works with current
        ' values from then on.
        Leer_Parametros()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RepConsPedimentosPedimentosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepConsPedimentosPedimentosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarPedimentos
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManALtaDeZonasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManALtaDeZonasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_AltaZonas
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManParámetrosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManParámetrosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManParametros
        Fac.ShowDialog()
        Fac.Dispose()
        ' Connections and parameters are reloaded after the parameters dialog closes, so the
        ' modVecFac flags checked below are the freshly read ones.
        Conexion_a_Contabilidad()
        Conexion_a_Cxc()
        Leer_Parametros()
        ' Mid is 1-based, so this tests the 56th character of modVecFac. If it is "1", nothing is
        ' hidden. Otherwise PicFacEle is hidden, and PicCfd is hidden too unless character 86 is
        ' "1". The warning appears when character 69 is "1". A string shorter than the position
        ' gives "" from Mid, which counts as not set.
        If Mid(modVecFac, 56, 1) = "1" Then
        Else
            PicFacEle.Visible = False
            If Mid(modVecFac, 86, 1) = "1" Then
            Else
                PicCfd.Visible = False
            End If
            If Mid(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If
        ' The logo is chosen by priority: character 86 selects CBB.png, otherwise character 64
        ' selects Cfdi.jpg, otherwise Cfd.jpg. For example, with 86 = "0" and 64 = "1", Cfdi.jpg
        ' is loaded. If a file cannot be loaded, the error is ignored and PicCfd keeps its current
        ' image.
        If Mid(modVecFac, 86, 1) = "1" Then
            Try
                PicCfd.Image = Image.FromFile(strPF & "\Orbita Software\Facturación\Logos\CBB.png")
            Catch ex As Exception
            End Try
        ElseIf Mid(modVecFac, 64, 1) = "1" Then
            Try
                PicCfd.Image = Image.FromFile(strPF & "\Orbita Software\Facturación\Logos\Cfdi.jpg")
            Catch ex As Exception
            End Try
        Else
            Try
                PicCfd.Image = Image.FromFile(strPF & "\Orbita Software\Facturación\Logos\Cfd.jpg")
            Catch ex As Exception
            End Try
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManPeríodoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManPeríodoToolStripMenuItem.Click
        ' The period dialog is opened through Exhibir_Periodo, which also refreshes the month
        ' label.
        Exhibir_Periodo()
    End Sub

    ''' <summary>
    ''' Shows the period dialog and then updates the month label. Any exception, whether from the
    ''' dialog or from the steps after it, is shown in a message box, and the cursor is still
    ''' restored at the end.
    ''' </summary>
    Private Sub Exhibir_Periodo()
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim Fac As New frmFac_ManPeriodo
            Fac.ShowDialog()
            Fac.Dispose()
            lblNomMes.Text = modNomMes
            ' Left-pads the trimmed month to two characters: "3" becomes "03", and "12" stays "12"
            ' because StrDup gets a count of 0. A value longer than two characters gives a
            ' negative count, which StrDup rejects with an exception.
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
            Nombre_Mes()
            Calcular_UltDia()
            ' The label is set a second time so it shows modNomMes as it stands after Nombre_Mes
            ' and Calcular_UltDia.
            lblNomMes.Text = modNomMes
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManGrupoAInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManGrupoAInsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManAsiGpo
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManSeleccionesAInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManSeleccionesAInsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManAsiSel
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManCancelarFacturasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManCancelarFacturasToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' mStaFac is 0 when character 74 of modVecFac is "1" and 1 otherwise. It is set before the
        ' cancellation dialog opens, so it is in place while that dialog runs.
        If Mid(modVecFac, 74, 1) = "1" Then
            mStaFac = 0
        Else
            mStaFac = 1
        End If
        Dim Fac As New frmFac_ManCancFac
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManConsultarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManConsultarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarSeguridad
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManBorrarSeguridadToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManBorrarSeguridadToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_BorrarSeguridad
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAuditoríaFacCxCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAuditoríaFacCxCToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAudFacCxc
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAuditoríaFACCNTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAuditoríaFACCNTToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConsultarAudFacCnt
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManDatosgeneralesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManDatosgeneralesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManDatGrl
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAltadeFoliosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAltadeFoliosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManAltaFolios
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManInformeMensualDeComprobantesEmitidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ReimprimeFactura
        ' mSta is "1" only while this dialog is open. Restoring "0" afterwards matches what the
        ' invoice-consultation handler sets for the same form.
        mSta = "1"
        modTip = 0
        Fac.ShowDialog()
        Fac.Dispose()
        mSta = "0"
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManValidarComprobanteFiscalDigitalSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Hands a tax-authority web address to the shell to open. Process.Start does not wait for
        ' the browser, so the wait cursor is shown only briefly.
        System.Diagnostics.Process.Start("https://www.consulta.sat.gob.mx/SICOFI_WEB/ModuloECFD_Plus/ValidadorComprobantes/Validador.html")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' Same as the handler above, with the folio request and report submission page.
        System.Diagnostics.Process.Start("https://www.consulta.sat.gob.mx/SICOFI_WEB/moduloECFD_Plus/acceso.asp")
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManEmail
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManReEnviarDocumentosAClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManReEnviarDocumentosAClientesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManEmail2
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManConsultarCorreosEnviadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManConsultarCorreosEnviadosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ConEnv
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManCierreAnualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManCierreAnualToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManCierreAnual
        ' mCieAnu is cleared before the dialog, so only a value set during this run can trigger
        ' the close below.
        mCieAnu = 0
        Fac.ShowDialog()
        Fac.Dispose()
        lblNomMes.Text = modNomMes
        ' Same two-character padding of modMesOpe as in Exhibir_Periodo. Here it is outside any
        ' Try, so a value that is too long raises an exception that this handler does not catch.
        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") & modMesOpe.Trim
        Nombre_Mes()
        Calcular_UltDia()
        lblNomMes.Text = modNomMes
        Cursor.Current = Cursors.Default
        ' A value of 1 left by the year-end dialog hides the main form and then closes it.
        If mCieAnu = 1 Then
            Me.Visible = False
            Me.Close()
        End If
    End Sub

    Private Sub ManMensajesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManMensajesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_Mensaje
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManCuentasParaAplicaciónContableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManCuentasParaAplicaciónContableToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_ManCtaIva
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_AltaSel2
        ' modAc is set to 1 before the group dialog opens, so it holds while that dialog runs.
        modAc = 1
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAsignarGrupoAInsumosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAsignarGrupoAInsumosToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_AsignarGpo
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManDefinirTablaParaAplicaciónContableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Fac As New frmFac_AltaTabRef
        Fac.ShowDialog()
        Fac.Dispose()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ManAltaTablaXmlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManAltaTablaXmlToolStripMenuItem.Click
        ' Unlike most handlers, this one leaves the cursor as it is and sets no flags.
        Dim Fac As New frmFac_AltaTabXml
        Fac.ShowDialog()
        Fac.Dispose()
    End Sub

    Private Sub ManCostoDeVentaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManCostoDeVentaToolStripMenuItem.Click
        Dim Fac As New frmFac_AsignarCtoVta
        Fac.ShowDialog()
        Fac.Dispose()
    End Sub

    Private Sub RepServiciosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepServiciosToolStripMenuItem.Click
        Dim Fac As New frmFac_ConsultarServicios
        ' modStaRep is 1 only while the services dialog is open, as in the annual report handlers.
        modStaRep = 1
        Fac.ShowDialog()
        Fac.Dispose()
        modStaRep = 0
    End Sub

    ''' <summary>
    ''' Reads the license vector and two server names from the PdvPrm row with key "0001". The four
    ''' strings are cleared first, so a missing row or a failed read leaves them empty. A connection
    ''' or query error is shown in a message box, and the Finally block releases the command,
    ''' adapter, reader and connection.
    ''' </summary>
    Private Sub Leer_Instancias()
        Try
            strLicCnt = ""
            strLicCxc = ""
            strSvrCxc = ""
            strSvrCnt = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            ' The key is passed through PreparaStr before being joined into the SQL text.
            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    Try
                        ' GetString throws when column 75 is null or not a string. In that case
                        ' mVecLic becomes 90 spaces, so the Mid calls below return blanks that
                        ' trim to "".
                        mVecLic = CType(darPdv.GetString(75), String)
                    Catch ex As Exception
                        mVecLic = StrDup(90, " ")
                    End Try
                    Try
                        ' Characters 31 to 36 of the license vector, trimmed, are stored in both
                        ' strLicCxc and strLicCnt.
                        strLicCxc = Mid(mVecLic, 31, 6).Trim
                    Catch
                        strLicCxc = ""
                    End Try
                    Try
                        strLicCnt = Mid(mVecLic, 31, 6).Trim
                    Catch
                        strLicCnt = ""
                    End Try
                    Try
                        ' Columns 69 and 92 are read by position, so they depend on the column
                        ' order that SELECT * returns from PdvPrm. A null column gives "" for that
                        ' server.
                        strSvrCxc = CType(darPdv.GetString(69), String).Trim
                    Catch
                        strSvrCxc = ""
                    End Try
                    Try
                        strSvrCnt = CType(darPdv.GetString(92), String).Trim
                    Catch
                        strSvrCnt = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Finally block runs whether the read succeeded, found no row or threw an
            ' exception.
            cmdPdv.Dispose()
            dapPdv.Dispose()
            darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The VBFixedString attribute fixes Linea at two characters only when the structure is written
    ''' or read with the Visual Basic file functions. In memory it is an ordinary String of any
    ''' length.
    ''' </summary>
    Public Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure
End Class
