' Turns a string of flag characters into the enabled state of the main menu's items, and writes a
' separate flag string back to the parameters table. Autoriza_Opciones reads the shared field
' strVectorOpciones one character at a time, from position 1 to 66, and enables the matching menu
' item only when that character is "1". Grabar_parametros builds an UPDATE for the OpePrm row
' keyed "0001", stores the text in the shared fields strPrm and strDatos and on the adapter
' dapOpe, then calls Actualiza_datosOpePrm. The flag string must already hold its final value when
' Autoriza_Opciones runs, because the method reads it only once, at the time of the call.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class frmFac_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call sets every item's Enabled property, to True or to False, so running it again after
    ''' strVectorOpciones changes replaces the previous state completely rather than only adding
    ''' permissions. Each 1-based position, as Mid counts it, maps to one fixed menu item, and the
    ''' positions run without gaps from 1 to 66, so inserting an item in the middle would shift the
    ''' meaning of every later character. A string shorter than 66 characters leaves the items past
    ''' its end disabled, because Mid returns an empty string for a start beyond the length.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        ' Only the exact character "1" enables an item; "0", a space or any other character
        ' disables it. For example, with strVectorOpciones = "10", position 1 enables
        ' AltFacturarToolStripMenuItem, position 2 disables AltPresupuestarToolStripMenuItem, and
        ' positions 3 to 66 read as empty and disable everything else.
        If Mid(strVectorOpciones, 1, 1) = "1" Then
            AltFacturarToolStripMenuItem.Enabled = True
        Else
            AltFacturarToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 2, 1) = "1" Then
            AltPresupuestarToolStripMenuItem.Enabled = True
        Else
            AltPresupuestarToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 3, 1) = "1" Then
            AltInsumosToolStripMenuItem.Enabled = True
        Else
            AltInsumosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 4, 1) = "1" Then
            AltClientesToolStripMenuItem.Enabled = True
        Else
            AltClientesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 5, 1) = "1" Then
            AltAgentesToolStripMenuItem.Enabled = True
        Else
            AltAgentesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 6, 1) = "1" Then
            AltAlmacenesToolStripMenuItem.Enabled = True
        Else
            AltAlmacenesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 7, 1) = "1" Then
            AltCiudadesToolStripMenuItem.Enabled = True
        Else
            AltCiudadesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 8, 1) = "1" Then
            AltTablasDeIvaToolStripMenuItem.Enabled = True
        Else
            AltTablasDeIvaToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 9, 1) = "1" Then
            AltGruposToolStripMenuItem.Enabled = True
        Else
            AltGruposToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 10, 1) = "1" Then
            AltSeleccionesToolStripMenuItem.Enabled = True
        Else
            AltSeleccionesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 11, 1) = "1" Then
            AltAgrupacionesToolStripMenuItem.Enabled = True
        Else
            AltAgrupacionesToolStripMenuItem.Enabled = False
        End If

        ' Positions 12 to 20 drive the Rep items whose names end in ToolStripMenuItem1. They list
        ' Insumos through Agrupaciones in the same order as the Alt items at positions 3 to 11, so
        ' each report flag is held apart from its Alt counterpart at position n minus 9. For
        ' example, RepInsumos at 12 pairs with AltInsumos at 3.
        If Mid(strVectorOpciones, 12, 1) = "1" Then
            RepInsumosToolStripMenuItem1.Enabled = True
        Else
            RepInsumosToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 13, 1) = "1" Then
            RepClientesToolStripMenuItem1.Enabled = True
        Else
            RepClientesToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 14, 1) = "1" Then
            RepAgentesToolStripMenuItem1.Enabled = True
        Else
            RepAgentesToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 15, 1) = "1" Then
            RepAlmacenesToolStripMenuItem1.Enabled = True
        Else
            RepAlmacenesToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 16, 1) = "1" Then
            RepCiudadesToolStripMenuItem1.Enabled = True
        Else
            RepCiudadesToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 17, 1) = "1" Then
            RepTablasDeIvaToolStripMenuItem1.Enabled = True
        Else
            RepTablasDeIvaToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 18, 1) = "1" Then
            RepGruposToolStripMenuItem1.Enabled = True
        Else
            RepGruposToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 19, 1) = "1" Then
            RepSeleccionesToolStripMenuItem1.Enabled = True
        Else
            RepSeleccionesToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 20, 1) = "1" Then
            RepAgrupacionesToolStripMenuItem1.Enabled = True
        Else
            RepAgrupacionesToolStripMenuItem1.Enabled = False
        End If

        ' Positions 21 to 42 cover the remaining Rep items, including those prefixed RepPor,
        ' RepCon, RepAnu and RepCons. They follow on from position 20 with no gap, and a flag at
        ' position n takes effect only if the string is at least n characters long.
        If Mid(strVectorOpciones, 21, 1) = "1" Then
            RepPorImporteToolStripMenuItem.Enabled = True
        Else
            RepPorImporteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 22, 1) = "1" Then
            RepPorFechaToolStripMenuItem.Enabled = True
        Else
            RepPorFechaToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 23, 1) = "1" Then
            RepPorClienteToolStripMenuItem.Enabled = True
        Else
            RepPorClienteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 24, 1) = "1" Then
            RepPorInsumoToolStripMenuItem.Enabled = True
        Else
            RepPorInsumoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 25, 1) = "1" Then
            RepPorAgenteToolStripMenuItem.Enabled = True
        Else
            RepPorAgenteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 26, 1) = "1" Then
            RepPorDocumentoToolStripMenuItem.Enabled = True
        Else
            RepPorDocumentoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 27, 1) = "1" Then
            RepConPorGrupoToolStripMenuItem.Enabled = True
        Else
            RepConPorGrupoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 28, 1) = "1" Then
            RepConPorClasificaciónToolStripMenuItem.Enabled = True
        Else
            RepConPorClasificaciónToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 29, 1) = "1" Then
            RepConPorTipoDeIvaToolStripMenuItem.Enabled = True
        Else
            RepConPorTipoDeIvaToolStripMenuItem.Enabled = False
        End If
        ' Positions 30 to 34 handle the RepAnu items in the order Cliente, Insumo, Agente, Grupo,
        ' Tipon.
        If Mid(strVectorOpciones, 30, 1) = "1" Then
            RepAnuPorClienteToolStripMenuItem1.Enabled = True
        Else
            RepAnuPorClienteToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 31, 1) = "1" Then
            RepAnuPorInsumoToolStripMenuItem1.Enabled = True
        Else
            RepAnuPorInsumoToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 32, 1) = "1" Then
            RepAnuPorAgenteToolStripMenuItem.Enabled = True
        Else
            RepAnuPorAgenteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 33, 1) = "1" Then
            RepAnuPorGrupoToolStripMenuItem1.Enabled = True
        Else
            RepAnuPorGrupoToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 34, 1) = "1" Then
            RepAnuPorTiponToolStripMenuItem1.Enabled = True
        Else
            RepAnuPorTiponToolStripMenuItem1.Enabled = False
        End If
        If Mid(strVectorOpciones, 35, 1) = "1" Then
            RepClientesPorInsumoToolStripMenuItem.Enabled = True
        Else
            RepClientesPorInsumoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 36, 1) = "1" Then
            RepInsumosPorClienteToolStripMenuItem.Enabled = True
        Else
            RepInsumosPorClienteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 37, 1) = "1" Then
            RepClientesPorAgenteToolStripMenuItem.Enabled = True
        Else
            RepClientesPorAgenteToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 38, 1) = "1" Then
            RepCostoDeVentasToolStripMenuItem.Enabled = True
        Else
            RepCostoDeVentasToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 39, 1) = "1" Then
            RepFacturasYCostoToolStripMenuItem.Enabled = True
        Else
            RepFacturasYCostoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 40, 1) = "1" Then
            RepConsFacturasToolStripMenuItem.Enabled = True
        Else
            RepConsFacturasToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 41, 1) = "1" Then
            RepConsPresupuestosToolStripMenuItem.Enabled = True
        Else
            RepConsPresupuestosToolStripMenuItem.Enabled = False
        End If

        ' Position 42 is the last of the report flags. The blank lines around it only separate it
        ' visually, and the next flag, position 43, starts the Man items.
        If Mid(strVectorOpciones, 42, 1) = "1" Then
            RepConsPedimentosPedimentosToolStripMenuItem.Enabled = True
        Else
            RepConsPedimentosPedimentosToolStripMenuItem.Enabled = False
        End If


        ' Positions 43 to 66 control the 24 Man items in one unbroken run, so a string that stops
        ' at 42 characters leaves every one of them disabled.
        If Mid(strVectorOpciones, 43, 1) = "1" Then
            ManParámetrosToolStripMenuItem.Enabled = True
        Else
            ManParámetrosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 44, 1) = "1" Then
            ManPeríodoToolStripMenuItem.Enabled = True
        Else
            ManPeríodoToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 45, 1) = "1" Then
            ManMensajesToolStripMenuItem.Enabled = True
        Else
            ManMensajesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 46, 1) = "1" Then
            ManCuentasParaAplicaciónContableToolStripMenuItem.Enabled = True
        Else
            ManCuentasParaAplicaciónContableToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 47, 1) = "1" Then
            ManALtaDeZonasToolStripMenuItem.Enabled = True
        Else
            ManALtaDeZonasToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 48, 1) = "1" Then
            ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Enabled = True
        Else
            ManAltaDeGruposParaPólizaDeIngresosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 49, 1) = "1" Then
            ManAsignarGrupoAInsumosToolStripMenuItem.Enabled = True
        Else
            ManAsignarGrupoAInsumosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 50, 1) = "1" Then
            ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Enabled = True
        Else
            ManDefinirTablaParaAplicaciónContableToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 51, 1) = "1" Then
            ManGrupoAInsumosToolStripMenuItem.Enabled = True
        Else
            ManGrupoAInsumosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 52, 1) = "1" Then
            ManSeleccionesAInsumosToolStripMenuItem.Enabled = True
        Else
            ManSeleccionesAInsumosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 53, 1) = "1" Then
            ManCancelarFacturasToolStripMenuItem.Enabled = True
        Else
            ManCancelarFacturasToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 54, 1) = "1" Then
            ManAuditoríaFacCxCToolStripMenuItem.Enabled = True
        Else
            ManAuditoríaFacCxCToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 55, 1) = "1" Then
            ManAuditoríaFACCNTToolStripMenuItem.Enabled = True
        Else
            ManAuditoríaFACCNTToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 56, 1) = "1" Then
            ManDatosgeneralesToolStripMenuItem.Enabled = True
        Else
            ManDatosgeneralesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 57, 1) = "1" Then
            ManAltadeFoliosToolStripMenuItem.Enabled = True
        Else
            ManAltadeFoliosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 58, 1) = "1" Then
            ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Enabled = True
        Else
            ManInformeMensualDeComprobantesEmitidosToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 59, 1) = "1" Then
            ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Enabled = True
        Else
            ManValidarComprobanteFiscalDigitalSATToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 60, 1) = "1" Then
            ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Enabled = True
        Else
            ManSolicitarFoliosYEnviarIMCEAlSATToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 61, 1) = "1" Then
            ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Enabled = True
        Else
            ManAltaDeSrvidorSmtpEmisorYMensajeToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 62, 1) = "1" Then
            ManReEnviarDocumentosAClientesToolStripMenuItem.Enabled = True
        Else
            ManReEnviarDocumentosAClientesToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 63, 1) = "1" Then
            ManConsultarCorreosEnviadosToolStripMenuItem.Enabled = True
        Else
            ManConsultarCorreosEnviadosToolStripMenuItem.Enabled = False
        End If
        ' Positions 64 and 65 are separate flags for the consult and delete security items, so one
        ' can be granted without the other.
        If Mid(strVectorOpciones, 64, 1) = "1" Then
            ManConsultarSeguridadToolStripMenuItem.Enabled = True
        Else
            ManConsultarSeguridadToolStripMenuItem.Enabled = False
        End If
        If Mid(strVectorOpciones, 65, 1) = "1" Then
            ManBorrarSeguridadToolStripMenuItem.Enabled = True
        Else
            ManBorrarSeguridadToolStripMenuItem.Enabled = False
        End If
        ' Position 66 is the highest index read. Characters beyond it are not read by this method.
        If Mid(strVectorOpciones, 66, 1) = "1" Then
            ManCierreAnualToolStripMenuItem.Enabled = True
        Else
            ManCierreAnualToolStripMenuItem.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves modVecFac into the OpePrm_VecFac column of the OpePrm row whose OpePrm_Cve is "0001".
    ''' It does not read strVectorOpciones or touch the menu, so Autoriza_Opciones has to be called
    ''' separately to change what is enabled on screen. Errors are shown to the user instead of
    ''' being passed up, so callers get no signal that the save failed.
    ''' </summary>
    Private Sub Grabar_parametros()
        Try
            ' Both values go through PreparaStr before being joined into the statement, and the
            ' key is the fixed literal "0001", so only rows with that key are targeted. strPrm is
            ' a shared field, so its previous contents are overwritten here.
            strPrm = "UPDATE OpePrm SET " & _
                     "OpePrm_VecFac = " & PreparaStr(modVecFac) & _
                     " WHERE " & _
                     "OpePrm_Cve = " & PreparaStr("0001")
            ' The statement is attached to dapOpe as its UpdateCommand on the connection cnnBDOpe.
            ' Creating the SqlCommand does not run it or open the connection.
            dapOpe.UpdateCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' strDatos is set to the same statement before Actualiza_datosOpePrm is called with no
            ' arguments. Keep this order, because that call can only see the new text through
            ' shared fields such as strDatos, strPrm or dapOpe.
            strDatos = strPrm
            Actualiza_datosOpePrm()
        Catch ex As Exception
            ' Any exception raised while building the command or inside Actualiza_datosOpePrm
            ' lands here and is shown in an error message box titled "Status". Execution then goes
            ' on through Finally and the method returns normally.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs whether or not an exception was caught, so dapOpe is disposed after every save
            ' attempt.
            dapOpe.Dispose()
        End Try
    End Sub

End Class
