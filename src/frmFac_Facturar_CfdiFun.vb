' Builds the pipe-delimited original string for a digital invoice out of form fields and the rows
' of the davCdx grid view, and stores it in mFeCadOri. It also marks a record in the PolHse table
' as invoiced and resets the form after a save. Both string builders first call
' Eliminar_BlancosIntermedios, which normalizes the header, issuer and receiver fields in place.
' That normalization goes through Sustituir_Blancos, which reads its input from strSpa and leaves
' its result in strR, so every caller sets strSpa just before the call and reads strR just after.
' The text is accumulated in the shared field strLinea.
Imports System.Data.SqlClient

Partial Public Class frmFac_Facturar
    Inherits System.Windows.Forms.Form

#Region " Rutinas Para Generar CFD "
    ' Objetivo: En base a la información pasada y calculada en la Factura, se crear la Cadena Original
    Private Sub Crear_CadenaOriginal()
        'Eliminamos los Blancos Intermedios
        Eliminar_BlancosIntermedios()

        'Construimos la cadena original
        strLinea = ""
        ' Optional fields are appended only when non-empty, so they add no segment at all.
        ' Required fields always add their separator, so an empty required value shows up as two
        ' adjacent pipes.
        Try
            strLinea = strLinea + "||"
            strLinea = strLinea + "2.2" + "|"

            'Datos de la Factura
            mFeSer = mFeSer.Trim()
            If Len(mFeSer) > 0 Then strLinea = strLinea + mFeSer.Trim() + "|"
            strLinea = strLinea + mFeFol + "|"
            strLinea = strLinea + mFeFecDoc + "|"
            strLinea = strLinea + mFeNumApr + "|"
            strLinea = strLinea + mFeAnoApr + "|"
            strLinea = strLinea + strTipoDeComprobante + "|"
            strLinea = strLinea + mForPag + "|"
            ' The "###.00" pattern always gives two decimals and no thousands separator, and it
            ' forces no leading zero: 1234.5 becomes 1234.50 and 0.5 becomes .50.
            strLinea = strLinea + Format(decTotSub, "###.00") + "|"
            strLinea = strLinea + Format(decTotTot, "###.00") + "|"
            strLinea = strLinea + mMetPagDes + "|"
            strLinea = strLinea + mLugExp + "|"
            If Len(mCtaPag) > 0 Then strLinea = strLinea + mCtaPag + "|"

            'Datos del Emisor
            strLinea = strLinea + modRfcX + "|"
            strLinea = strLinea + modNombreEmpresa + "|"
            strLinea = strLinea + modDom + "|"
            If Len(modNum) > 0 Then strLinea = strLinea + modNum + "|"
            If Len(modCol) > 0 Then strLinea = strLinea + modCol + "|"
            If Len(modCiu) > 0 Then strLinea = strLinea + modCiu + "|"
            strLinea = strLinea + modMun + "|"
            strLinea = strLinea + modEdo + "|"
            strLinea = strLinea + modPai + "|"
            strLinea = strLinea + modCodPos + "|"

            strLinea = strLinea + mDomExe + "|"
            If Len(mNumExe) > 0 Then strLinea = strLinea + mNumExe + "|"
            If Len(mColExe) > 0 Then strLinea = strLinea + mColExe + "|"
            If Len(mCiuExe) > 0 Then strLinea = strLinea + mCiuExe + "|"
            strLinea = strLinea + mMunExe + "|"
            strLinea = strLinea + mEdoExe + "|"
            strLinea = strLinea + mPaiExe + "|"
            strLinea = strLinea + mCpExe + "|"
            strLinea = strLinea + mRegFis + "|"

            'Datos del Receptor
            strLinea = strLinea + mCliRfcX + "|"
            If Len(mCliNom) > 0 Then strLinea = strLinea + mCliNom + "|"
            If Len(mCliDom) > 0 Then strLinea = strLinea + mCliDom + "|"
            If Len(mCliNum) > 0 Then strLinea = strLinea + mCliNum + "|"
            If Len(mCliCol) > 0 Then strLinea = strLinea + mCliCol + "|"
            If Len(mCliCiu) > 0 Then strLinea = strLinea + mCliCiu + "|"
            If Len(mCliMun) > 0 Then strLinea = strLinea + mCliMun + "|"
            If Len(mCliEdo) > 0 Then strLinea = strLinea + mCliEdo + "|"
            strLinea = strLinea + mCliPai + "|"
            If Len(mCliCp) > 0 Then strLinea = strLinea + mCliCp + "|"

            'Las Partidas o conceptos
            For intJ = 0 To davCdx.Count - 1
                ' Moving the grid's current row is a visible side effect; each value is then read
                ' from davCdx at that same index.
                grdCdx.CurrentRowIndex = intJ
                strIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").Trim()
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").Trim()
                ' The description goes through Sustituir_Blancos via strSpa and strR, so runs of
                ' spaces inside it collapse to one.
                strSpa = strTxt.Trim()
                Sustituir_Blancos()
                strTxt = strR.Trim()
                decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim()
                decUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
                decExt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                strTiv = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv").Trim()

                strLinea = strLinea + Format(decCan, "###.00") + "|"
                If Len(strUni) > 0 Then strLinea = strLinea + strUni + "|"
                ' Key and description are joined with a single space into one segment; with an
                ' empty key the segment starts with a space.
                strLinea = strLinea + strIns + " " + strTxt + "|"
                strLinea = strLinea + Format(decUni, "###.00") + "|"
                strLinea = strLinea + Format(decExt, "###.00") + "|"

                'Se valida que exista un pedimento
                If Len(Ped(intJ)) > 0 AndAlso Len(Ped(intJ)) > 0 Then
                    strLinea = strLinea + Ped(intJ) + "|"
                    strLinea = strLinea + Fec(intJ) + "|"
                    strLinea = strLinea + Adu(intJ) + "|"
                End If
            Next

            'Impuestos
            strLinea = strLinea + "IVA" + "|"
            strLinea = strLinea + Format(decPiv, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            ' This extra separator, after the pipe that ended the last field, closes the string
            ' with a double pipe.
            strLinea = strLinea + "|"

        Catch ex As Exception
            ' After the message, execution continues, and mFeCadOri is left empty rather than
            ' holding a partial string.
            MessageBox.Show(ex.Message.ToString())
            strLinea = ""
        End Try
        'Guardamos la cadena generada
        mFeCadOri = strLinea
    End Sub

    ''' <summary>
    ''' Turns each punctuation mark in mCli into a space, then collapses runs of four, three and two
    ''' spaces. For example, "S.A. de C.V." becomes "S A  de C V " and then "S A de C V ". The
    ''' result is not trimmed, and any exception is swallowed, leaving mCli as far as it got.
    ''' </summary>
    Private Sub Asignar_mCli()
        Try

            'pasamos mcli a una abviarizacion
            mCli = Replace(mCli, ".", " ")
            mCli = Replace(mCli, "-", " ")
            mCli = Replace(mCli, ",", " ")
            mCli = Replace(mCli, "'", " ")
            mCli = Replace(mCli, "\", " ")
            mCli = Replace(mCli, "/", " ")
            mCli = Replace(mCli, ":", " ")
            mCli = Replace(mCli, "*", " ")
            mCli = Replace(mCli, "?", " ")
            mCli = Replace(mCli, "<", " ")
            mCli = Replace(mCli, ">", " ")
            mCli = Replace(mCli, "|", " ")
            mCli = Replace(mCli, ChrW(34), " ")
            mCli = Replace(mCli, "    ", " ")
            mCli = Replace(mCli, "   ", " ")
            mCli = Replace(mCli, "  ", " ")

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Same assembly as Crear_CadenaOriginal but under version 2.0. The header carries only series,
    ''' folio, date and document type, followed by the fixed payment text and the two totals. No
    ''' account, expedition-place or fiscal-regime segments are written.
    ''' </summary>
    Private Sub Crear_CadenaOriginalCfdi()
        'Eliminamos los Blancos Intermedios
        Eliminar_BlancosIntermedios()

        'Construimos la cadena original
        strLinea = ""
        Try
            strLinea = strLinea + "||"
            strLinea = strLinea + "2.0" + "|"

            'Datos de la Factura
            mFeSer = mFeSer.Trim()
            If Len(mFeSer) > 0 Then strLinea = strLinea + mFeSer.Trim() + "|"
            strLinea = strLinea + mFeFol + "|"
            strLinea = strLinea + mFeFecDoc + "|"
            strLinea = strLinea + strTipoDeComprobante + "|"
            strLinea = strLinea + "PAGO EN UNA SOLA EXHIBICION|"
            strLinea = strLinea + Format(decTotSub, "###.00") + "|"
            strLinea = strLinea + Format(decTotTot, "###.00") + "|"

            'Datos del Emisor
            strLinea = strLinea + modRfcX + "|"
            strLinea = strLinea + modNombreEmpresa + "|"
            strLinea = strLinea + modDom + "|"
            If Len(modNum) > 0 Then strLinea = strLinea + modNum + "|"
            If Len(modCol) > 0 Then strLinea = strLinea + modCol + "|"
            If Len(modCiu) > 0 Then strLinea = strLinea + modCiu + "|"
            strLinea = strLinea + modMun + "|"
            strLinea = strLinea + modEdo + "|"
            strLinea = strLinea + modPai + "|"
            strLinea = strLinea + modCodPos + "|"



            'Datos del Receptor
            strLinea = strLinea + mCliRfcX + "|"
            If Len(mCliNom) > 0 Then strLinea = strLinea + mCliNom + "|"
            If Len(mCliDom) > 0 Then strLinea = strLinea + mCliDom + "|"
            If Len(mCliNum) > 0 Then strLinea = strLinea + mCliNum + "|"
            If Len(mCliCol) > 0 Then strLinea = strLinea + mCliCol + "|"
            If Len(mCliCiu) > 0 Then strLinea = strLinea + mCliCiu + "|"
            If Len(mCliMun) > 0 Then strLinea = strLinea + mCliMun + "|"
            If Len(mCliEdo) > 0 Then strLinea = strLinea + mCliEdo + "|"
            strLinea = strLinea + mCliPai + "|"
            If Len(mCliCp) > 0 Then strLinea = strLinea + mCliCp + "|"

            'Las Partidas o conceptos
            For intJ = 0 To davCdx.Count - 1
                grdCdx.CurrentRowIndex = intJ
                strIns = davCdx.Item(grdCdx.CurrentRowIndex).Item("aIns").Trim()
                strTxt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTxt").Trim()
                strSpa = strTxt.Trim()
                Sustituir_Blancos()
                strTxt = strR.Trim()
                decCan = davCdx.Item(grdCdx.CurrentRowIndex).Item("aCan")
                strUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUco").Trim()
                decUni = davCdx.Item(grdCdx.CurrentRowIndex).Item("aUni")
                decExt = davCdx.Item(grdCdx.CurrentRowIndex).Item("aExt")
                strTiv = davCdx.Item(grdCdx.CurrentRowIndex).Item("aTiv").Trim()

                strLinea = strLinea + Format(decCan, "###.00") + "|"
                If Len(strUni) > 0 Then strLinea = strLinea + strUni + "|"
                strLinea = strLinea + strIns + " " + strTxt + "|"
                strLinea = strLinea + Format(decUni, "###.00") + "|"
                strLinea = strLinea + Format(decExt, "###.00") + "|"

                'Se valida que exista un pedimento
                If Len(Ped(intJ)) > 0 AndAlso Len(Ped(intJ)) > 0 Then
                    strLinea = strLinea + Ped(intJ) + "|"
                    strLinea = strLinea + Fec(intJ) + "|"
                    strLinea = strLinea + Adu(intJ) + "|"
                End If
            Next

            'Impuestos
            strLinea = strLinea + "IVA" + "|"
            strLinea = strLinea + Format(decPiv, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + Format(decTotIva, "###.00") + "|"
            strLinea = strLinea + "|"

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
            strLinea = ""
        End Try
        'Guardamos la cadena generada
        mFeCadOri = strLinea
    End Sub

    ''' <summary>
    ''' Rewrites the header, issuer and receiver fields in place with inner space runs collapsed and
    ''' ends trimmed. Both builders call it before the Try block, so an exception raised here is not
    ''' caught by their handlers.
    ''' </summary>
    Private Sub Eliminar_BlancosIntermedios()
        '06/Dic/2017
        strSpa = mFeSer.Trim()
        Sustituir_Blancos()
        mFeSer = strR.Trim()

        strSpa = mFeFol.Trim()
        Sustituir_Blancos()
        strFolio = strR.Trim()

        ' CInt drops leading zeros, so "007" becomes "7". An empty or non-numeric folio makes CInt
        ' throw.
        mFeFol = CInt(strFolio).ToString.Trim
        '06/Dic/2017

        strSpa = mFeFecDoc.Trim()
        Sustituir_Blancos()
        mFeFecDoc = strR.Trim()

        strSpa = mFeNumApr.Trim()
        Sustituir_Blancos()
        mFeNumApr = strR.Trim()

        strSpa = mFeAnoApr.Trim()
        Sustituir_Blancos()
        mFeAnoApr = strR.Trim()

        strSpa = modRfc.Trim()
        Sustituir_Blancos()
        modRfc = strR.Trim()
        ' After collapsing, every remaining space is removed from the RFC, so "ABC 123" becomes
        ' "ABC123".
        modRfc = modRfc.Replace(" ", "")


        strSpa = modNombreEmpresa.Trim()
        Sustituir_Blancos()
        modNombreEmpresa = strR.Trim()

        strSpa = modDom.Trim()
        Sustituir_Blancos()
        modDom = strR.Trim()

        strSpa = modNum.Trim()
        Sustituir_Blancos()
        modNum = strR.Trim()

        strSpa = modCol.Trim()
        Sustituir_Blancos()
        modCol = strR.Trim()

        strSpa = modCiu.Trim()
        Sustituir_Blancos()
        modCiu = strR.Trim()

        strSpa = modMun.Trim()
        Sustituir_Blancos()
        modMun = strR.Trim()

        strSpa = modEdo.Trim()
        Sustituir_Blancos()
        modEdo = strR.Trim()

        strSpa = modPai.Trim()
        Sustituir_Blancos()
        modPai = strR.Trim()

        strSpa = modCodPos.Trim()
        Sustituir_Blancos()
        modCodPos = strR.Trim()


        strSpa = mCliRfc.Trim()
        Sustituir_Blancos()
        mCliRfc = strR.Trim()
        mCliRfc = mCliRfc.Replace(" ", "")

        strSpa = mCliNom.Trim()
        Sustituir_Blancos()
        mCliNom = strR.Trim()

        strSpa = mCliDom.Trim()
        Sustituir_Blancos()
        mCliDom = strR.Trim()

        strSpa = mCliNum.Trim()
        Sustituir_Blancos()
        mCliNum = strR.Trim()

        strSpa = mCliCol.Trim()
        Sustituir_Blancos()
        mCliCol = strR.Trim()

        strSpa = mCliCiu.Trim()
        Sustituir_Blancos()
        mCliCiu = strR.Trim()

        strSpa = mCliMun.Trim()
        Sustituir_Blancos()
        mCliMun = strR.Trim()

        strSpa = mCliEdo.Trim()
        Sustituir_Blancos()
        mCliEdo = strR.Trim()

        strSpa = mCliPai.Trim()
        Sustituir_Blancos()
        mCliPai = strR.Trim()

        strSpa = mCliCp.Trim()
        Sustituir_Blancos()
        mCliCp = strR.Trim()
    End Sub
    ''' <summary>
    ''' Replaces runs of five, four, three and two spaces with one space, in that order, with one
    ''' non-overlapping pass each. Six spaces become two after the first pass, then one after the
    ''' last. Nine spaces go to five, then to two, then to one. An empty strSpa leaves strR empty.
    ''' </summary>
    Private Sub Sustituir_Blancos()
        'Inicializamos la cadena a regresar
        strR = ""
        If Len(strSpa) > 0 Then
            strSpa = strSpa.Replace("     ", " ")
            strSpa = strSpa.Replace("    ", " ")
            strSpa = strSpa.Replace("   ", " ")
            strSpa = strSpa.Replace("  ", " ")
            strR = strSpa.Trim()
        End If
    End Sub

    ''' <summary>
    ''' Builds an UPDATE that sets the invoiced flag to "1" for the row keyed by modClaveHoj. The
    ''' same text is kept as the adapter's UpdateCommand and copied into strDatos.
    ''' Actualiza_datosPol then executes strDatos.
    ''' </summary>
    Private Sub Actualiza_Pol()
        strFac = "1"
        ' Preparando el ingreso
        strHoj = "UPDATE PolHse" & _
                 " SET PolHse_StaFac = " & PreparaStr(strFac) & _
                 " WHERE PolHse_Cve = " & PreparaStr(modClaveHoj)
        dapHoj.UpdateCommand = New SqlCommand(strHoj, cnnBDPol)
        strDatos = strHoj
        Actualiza_datosPol()

    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strDatos on a freshly opened connection and shows any error in a
    ''' message box instead of throwing. The connection string is assigned on every call because the
    ''' Finally block disposes the connection each time.
    ''' </summary>
    Private Sub Actualiza_datosPol()
        Try
            cnnBDPol.ConnectionString = modstrcnnBDPol
            cnnBDPol.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDPol)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command is disposed and the connection is closed and disposed whether or not
            ' execution succeeded.
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            cnnBDPol.Close()
            cnnBDPol.Dispose()
        End Try
    End Sub
#End Region

#Region " Comentarios de Rutinas y Finalizacion "
    ''' <summary>
    ''' Resets the form after saving: fields are cleared and parameters shown again, and the delete,
    ''' save and clear buttons are hidden. Saving is re-enabled only if davCdx still has rows. The
    ''' grid format is reloaded only when staCnx is "1", and focus goes back to the invoice box.
    ''' </summary>
    Private Sub Finalizar_grabar()
        Inicializar_Campos()
        Exhibe_Parametros()
        btnBorrar.Visible = False
        btnGrabar.Visible = False
        btnLimpiar.Visible = False
        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If
        If staCnx = "1" Then
            Carga_FormatoGrid2()
        End If
        txtFac.Focus()
    End Sub

#End Region

End Class
