Imports System.Data.SqlClient
Partial Public Class frmFac_FacturarRetail
    Inherits System.Windows.Forms.Form

    Private Sub Leer_Ins2()
        ' Runs Tipo_de_Cambio before the product lookup on every call.
        Tipo_de_Cambio()
        Try
            ' Reads the product named by strClaveIns into the shared fields that Registra_EnGrid3
            ' then uses. When no row is found, description, quantity, unit and price are cleared,
            ' but strTiv keeps its previous value. A failed query changes none of them and leaves
            ' bolExisteIns False.
            bolExisteIns = False
            '
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns " & "WHERE OpeIns_Cve = " & PreparaStr(strClaveIns)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader()
            If darIns.HasRows() Then
                If darIns.Read() Then
                    'Descripción
                    Try
                        strDes = darIns.GetString(1).Trim()
                    Catch ex0 As Exception
                        strDes = ""
                    End Try
                    'Unidad 
                    Try
                        strUni = darIns.GetString(2).Trim()
                    Catch ex1 As Exception
                        strUni = ""
                    End Try
                    'Precio Unitario
                    Try
                        ' Ordinal 19 holds the price. A null or non-decimal value becomes 0, and
                        ' the product is still marked as existing.
                        decUni = darIns.GetDecimal(19)
                    Catch ex2 As Exception
                        decUni = 0
                    End Try
                    Try
                        strTiv = darIns.GetString(14).Trim()
                    Catch ex2 As Exception
                        ' A missing VAT-type value falls back to "1".
                        strTiv = "1"
                    End Try
                    bolExisteIns = True
                Else
                    strDes = ""
                    ' The quantity is cleared as well, so registering after a failed lookup writes
                    ' a zero quantity and a zero extended value.
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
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
    ''' Computes the extended value and either adds a new row to davCdx or overwrites the grid's
    ''' current row, depending on bolNuevoCdx. It then recalculates the totals. bolNuevoCdx is set
    ''' back to True at the end, so only the call right after a caller clears it edits a row.
    ''' </summary>
    Private Sub Registra_EnGrid3()
        Tipo_de_Cambio()
        ' Example: decCan 3 and decUni 12.50 give decExt 37.50. With decIvaIns 16, aIva is 37.50 ×
        ' 16 / 100 = 6.00.
        decExt = decCan * decUni
        If bolNuevoCdx = True Then
            Try
                Dim vRow As DataRowView = davCdx.AddNew()
                vRow.BeginEdit()
                vRow("aIns") = strClaveIns.Trim()
                vRow("aTxt") = strDes.Trim()
                vRow("aCan") = decCan
                vRow("aUco") = strUni.Trim()
                vRow("aUni") = decUni
                vRow("aExt") = decExt
                vRow("aTiv") = strTiv
                vRow("aIva") = (decExt * decIvaIns) / 100
                vRow("aPes") = 0
                vRow.EndEdit()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            Try
                ' The grid's CurrentRowIndex is used as an index into davCdx, which assumes grid
                ' positions match view positions.
                davCdx(grdCdx.CurrentRowIndex)("aIns") = strClaveIns.Trim()
                davCdx(grdCdx.CurrentRowIndex)("aTxt") = strDes.Trim()
                davCdx(grdCdx.CurrentRowIndex)("aCan") = decCan
                davCdx(grdCdx.CurrentRowIndex)("aUco") = strUni.Trim()
                davCdx(grdCdx.CurrentRowIndex)("aUni") = decUni
                davCdx(grdCdx.CurrentRowIndex)("aExt") = decExt
                davCdx(grdCdx.CurrentRowIndex)("aTiv") = strTiv
                davCdx(grdCdx.CurrentRowIndex)("aIva") = (decExt * decIvaIns) / 100
                davCdx(grdCdx.CurrentRowIndex)("aPes") = 0
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        Calcula_total()
        Calcula_TotalExt()
        bolNuevoCdx = True
    End Sub
    Private Sub Autoriza_botones()
    End Sub
    ''' <summary>
    ''' Builds the receivable key as the invoice number followed by "01". The due date is the
    ''' invoice date plus intDias, or the invoice date itself when intDias is 0 or less. Example:
    ''' intDias 30 gives a due date 30 days later. The CxcDoc row is inserted first, and
    ''' Grabar_CdxCxc runs only if that insert did not fail.
    ''' </summary>
    Private Sub Grabar_DocCxc()
        modTipCxc = "001"
        strClaveCxc = txtFac.Text.Trim() & "01"
        strFechaG = Format(dtpFec.Value.Date, "yyyyMMdd").ToString()
        If intDias > 0 Then
            datVen = dtpFec.Value.AddDays(intDias)
        Else
            datVen = dtpFec.Value
        End If
        strFechaG2 = Format(datVen.Date, "yyyyMMdd").ToString()
        '
        '
        If radD.Checked = True Then
            ' Converts the shared total to local currency in place. Grabar_CdxCxc divides it back
            ' by decTca for its description. Example: 100 at decTca 20 is stored as 2000 and
            ' described as 100 Dlls.
            decTotTot = decTotTot * decTca
        End If
        Try
            ' The INSERT lists no columns, so the values must follow the table's column order
            ' exactly. CDec on non-numeric rate text throws and ends the routine through the
            ' Catch.
            strDoc = "INSERT INTO CxcDoc VALUES (" & PreparaStr(strClaveCxc) & "," & PreparaStr(txtFac.Text.Trim()) & "," & PreparaStr("01") & "," & PreparaStr(txtCli.Text.Trim()) & "," & PreparaStr(lblCli.Text.Trim()) & "," & PreparaStr(decTotTot) & "," & PreparaStr(decLimCre) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(CDec(txtTca.Text)) & "," & PreparaStr(modTipCxc) & "," & PreparaStr(strClavePol) & "," & PreparaStr("FAC") & "," & PreparaStr(0) & ")"
            dapDoc.InsertCommand = New SqlCommand(strDoc, cnnBDCxc)
            strDatos = strDoc
            Actualiza_datosCxc()
            ' Stops before the movement row is written when the header insert failed.
            If bolErrorDatosCxc = True Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            dapDoc.Dispose()
        End Try
        Grabar_CdxCxc()
    End Sub
    ''' <summary>
    ''' Builds the movement description from the invoice number, adds the dollar amount for dollar
    ''' invoices, and appends txtDesCxc when position 68 of modVecFac is "1". It then inserts the
    ''' CxcCdx row with the same key, dates and total as the header.
    ''' </summary>
    Private Sub Grabar_CdxCxc()
        If radD.Checked = True Then
            strDescripcion = "F/" & txtFac.Text.Trim() & "/01 " & (decTotTot / decTca).ToString().Trim() & " Dlls  "
        Else
            strDescripcion = "F/" & txtFac.Text.Trim() & "/01"
        End If
        If Mid(modVecFac, 68, 1) = "1" Then
            strDescripcion = strDescripcion & "  " & txtDesCxc.Text.Trim()
        End If
        ' Descriptions longer than 150 characters keep only their first 150.
        If Len(strDescripcion) > 150 Then
            strDescripcion = Mid(strDescripcion, 1, 150)
        End If
        Try
            strCdx = "INSERT INTO CxcCdx VALUES (" & PreparaStr(strClaveCxc) & "," & PreparaStr(txtFac.Text.Trim()) & "," & PreparaStr("01") & "," & PreparaStr(txtCli.Text.Trim()) & "," & PreparaStr(lblCli.Text.Trim()) & "," & PreparaStr("0") & "," & PreparaStr(decTotTot) & "," & PreparaStr(0) & "," & PreparaStr(strFechaG) & "," & PreparaStr(strFechaG2) & "," & PreparaStr(strDescripcion) & "," & PreparaStr(CDec(txtTca.Text)) & "," & PreparaStr(modTipCxc) & "," & PreparaStr(strClavePol) & "," & PreparaStr("") & "," & PreparaStr(0) & ")"
            dapCdx.InsertCommand = New SqlCommand(strCdx, cnnBDCxc)
            strDatos = strCdx
            Actualiza_datosCxc()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
        End Try
    End Sub
    Private bolErrorDatosCxc As Boolean = False
    ''' <summary>
    ''' Runs the statement in strDatos on a newly opened receivables connection, and the flag is
    ''' reset on every call. Inside the Catch, Err.Number and Err.Description describe the caught
    ''' exception. Grabar_DocCxc reads the flag after inserting the header.
    ''' </summary>
    Private Sub Actualiza_datosCxc()
        bolErrorDatosCxc = False
        Try
            cnnBDCxc.ConnectionString = modstrcnnBDCxc
            cnnBDCxc.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDCxc)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            bolErrorDatosCxc = True
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDCxc.Close()
            cnnBDCxc.Dispose()
        End Try
    End Sub
    Private Sub Tool_Tip3()
        ToolTip3.SetToolTip(radCre, "Crédito." & Chr(13) & "Registra la Factura en Cuentas por Cobrar," & Chr(13) & "Si está activada la interfase.")
    End Sub
    Private Sub Leer_Zona()
        ' Outputs are cleared before the query, so an unknown or failed zone leaves a blank
        ' description, an empty account and a VAT value of "0".
        lblDescZon.Text = ""
        strCta2 = ""
        strDesCta2 = ""
        strIvaZon = "0"
        strEmaZon = ""
        Try
            bolExisteZon = False
            '
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strZon = "SELECT * FROM OpeZon WHERE OpeZon_Cve = " & PreparaStr(lblZon.Text)
            cmdZon = New SqlCommand(strZon, cnnBDOpe)
            dapZon.SelectCommand = New SqlCommand(strZon, cnnBDOpe)
            darZon = cmdZon.ExecuteReader()
            If darZon.HasRows() Then
                If darZon.Read() Then
                    'Descripción
                    Try
                        lblDescZon.Text = darZon.GetString(1).Trim()
                    Catch ex0 As Exception
                        lblDescZon.Text = ""
                    End Try
                    'Cuenta Contable
                    Try
                        strCta2 = darZon.GetString(2).Trim()
                    Catch ex1 As Exception
                        strCta2 = ""
                    End Try
                    'Descripción Cuenta 
                    Try
                        strDesCta2 = darZon.GetString(3).Trim()
                    Catch ex2 As Exception
                        strDesCta2 = ""
                    End Try
                    'Iva 
                    Try
                        strIvaZon = darZon.GetString(4).Trim()
                    Catch ex3 As Exception
                        strIvaZon = "0"
                    End Try
                    Try
                        strEmaZon = darZon.GetString(5).Trim()
                    Catch ex4 As Exception
                        strEmaZon = ""
                    End Try
                    bolExisteZon = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdZon.Dispose()
            dapZon.Dispose()
            darZon.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Counts pending budgets, and also counts service sheets when modCnxPol is "1". Both reads
    ''' share strFilSta, so the filter must be set right before each call. When no budget is
    ''' pending, the budget count label is left as it was, and it is hidden only if service sheets
    ''' are pending.
    ''' </summary>
    Private Sub Verificar_Pendientes()
        FraPenFac.Visible = False
        strFilSta = "(aSfa = " & PreparaStr("1") & ")"
        Leer_Presupuestos()
        If davPre.Count > 0 Then
            lblHojPen.Visible = False
            lblHs.Visible = False
            lblPrePen.Text = Format(davPre.Count, "##0")
        End If
        If modCnxPol = "1" Then
            ' Counts service sheets whose aFac is "0" and whose aStf is "1".
            strFilSta = "(aFac = " & PreparaStr("0") & " AND aStf = " & PreparaStr("1") & ")"
            Leer_HojasDeServicio()
            If davHse.Count > 0 Then
                lblHojPen.Text = Format(davHse.Count, "##0")
                lblHojPen.Visible = True
                lblHs.Visible = True
                If davPre.Count = 0 Then
                    lblPrePen.Visible = False
                    lblPre.Visible = False
                End If
            End If
        End If
    End Sub
    Private Sub Leer_Presupuestos()
        Try
            cnnBDOpePre.ConnectionString = modstrcnnBDOpe
            cnnBDOpePre.Open()
            ' The filter in strFilSta is inserted as given, and rows are ordered by aFac.
            strPre = "SELECT * FROM vwPre WHERE " & strFilSta & " ORDER BY aFac"
            dapPre.SelectCommand = New SqlCommand(strPre, cnnBDOpePre)
            dasPre = New DataSet()
            dapPre.Fill(dasPre, "tabPre")
            datPre = dasPre.Tables("tabPre")
            If dasPre Is Nothing = False Then
                davPre = New DataView()
                davPre = dasPre.Tables("tabPre").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPre.Dispose()
            dasPre.Dispose()
            cnnBDOpePre.Close()
            cnnBDOpePre.Dispose()
        End Try
    End Sub
    Private Sub Leer_HojasDeServicio()
        Try
            cnnBDPolHse.ConnectionString = modstrcnnBDPol
            cnnBDPolHse.Open()
            ' Uses the modstrcnnBDPol connection string, not the one for the operations database.
            strHse = "SELECT * FROM vwHse WHERE " & strFilSta
            dapHse.SelectCommand = New SqlCommand(strHse, cnnBDPolHse)
            dasHse = New DataSet()
            dapHse.Fill(dasHse, "tabHse")
            datHse = dasHse.Tables("tabHse")
            If dasHse Is Nothing = False Then
                davHse = New DataView()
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
    Private Sub Validar_TipoDePoliza()
        '
        Leer_TipPol()
        ' A missing policy type closes the form, so the caller should not rely on the form staying
        ' open after this returns.
        If bolExisteTipPol = False Then
            MessageBox.Show("No existe el tipo de póliza, " & modTipo & Chr(13) & "para crear su aplicación contable." & Chr(13) & "PF = Póliza de facturación." & Chr(13) & "Debe darlo de alta.", "Opción no autorizada...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub
    Private Sub Leer_TipPol()
        Try
            ' Looks up the policy type modTipoF in the accounting database. A null description
            ' falls back to a fixed text, and the type still counts as existing.
            bolExisteTipPol = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strTipPol = "SELECT * FROM CntTipPol " & "WHERE CntTipPol_Clave = " & PreparaStr(modTipoF)
            cmdTipPol = New SqlCommand(strTipPol, cnnBDCnt)
            dapTipPol.SelectCommand = New SqlCommand(strTipPol, cnnBDCnt)
            darTipPol = cmdTipPol.ExecuteReader()
            If darTipPol.HasRows() Then
                If darTipPol.Read() Then
                    'Descripción
                    Try
                        strDescPol = darTipPol.GetString(1).Trim()
                    Catch ex1 As Exception
                        strDescPol = "POLIZA DE TRASPASO"
                    End Try
                    bolExisteTipPol = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdTipPol.Dispose()
            dapTipPol.Dispose()
            darTipPol.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    Private Sub Leer_Serie()
        ' The request number, date and customs fields are cleared first. Only strNumPed is filled
        ' here, and modClavePedimento is passed on to Leer_Pedimento while this reader is still
        ' open.
        strNumPed = ""
        strFecPed = ""
        strAduPed = ""
        Try
            bolExisteSerie = False
            '
            cnnBDPolSerie.ConnectionString = modstrcnnBDPol
            cnnBDPolSerie.Open()
            strSerie = "SELECT * FROM PolSerie WHERE PolSerie_Cve = " & PreparaStr(modClaveSerie)
            cmdSerie = New SqlCommand(strSerie, cnnBDPolSerie)
            dapSerie.SelectCommand = New SqlCommand(strSerie, cnnBDPolSerie)
            darSerie = cmdSerie.ExecuteReader()
            If darSerie.HasRows() Then
                If darSerie.Read() Then
                    'Pedimento 
                    Try
                        strNumPed = darSerie.GetString(5).Trim()
                    Catch ex1 As Exception
                        strNumPed = ""
                    End Try
                    modClavePedimento = strNumPed
                    Leer_Pedimento()
                    bolExisteSerie = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdSerie IsNot Nothing Then cmdSerie.Dispose()
            dapSerie.Dispose()
            If darSerie IsNot Nothing Then darSerie.Close()
            cnnBDPolSerie.Close()
            cnnBDPolSerie.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Neither opens nor closes cnnBDCnt. The caller must open it first, and it stays open between
    ''' calls because only the reader is closed here.
    ''' </summary>
    Private Sub Leer_CtaContab2()
        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = " & PreparaStr(strCtaContab)
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()
            If darCuenta.HasRows() Then
                If darCuenta.Read() Then
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            darCuenta.Close()
        End Try
    End Sub
    Private Sub btnExhFacEle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExhFacEle.Click
        ' Opening the panel loads the stored values into the three text boxes, and closing it only
        ' hides it.
        If fraFacEle.Visible = False Then
            txtPed.Text = mFePedImp
            txtFec.Text = mFeFecImp
            txtAdu.Text = mFeAduImp
            fraFacEle.Visible = True
        Else
            fraFacEle.Visible = False
        End If
    End Sub
    Private Sub txtPed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPed.TextChanged
        ' While bLoad is True, edits are not copied back to the stored value. Otherwise the
        ' trimmed text replaces it on every change. The two handlers below follow the same rule.
        If bLoad = False Then
            mFePedImp = txtPed.Text.Trim()
        End If
    End Sub
    Private Sub txtFec_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFec.TextChanged
        If bLoad = False Then
            mFeFecImp = txtFec.Text.Trim()
        End If
    End Sub
    Private Sub txtAdu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdu.TextChanged
        If bLoad = False Then
            mFeAduImp = txtAdu.Text.Trim()
        End If
    End Sub
    Private Sub Exhibe_FacEle()
        ' When position 56 of modVecFac is "1", the button and panel are hidden and the stored
        ' series is shown instead.
        If Mid(modVecFac, 56, 1) = "1" Then
            btnExhFacEle.Visible = False
            fraFacEle.Visible = False
            lblFeSer.Text = mFeSer.Trim()
        End If
    End Sub
    ''' <summary>
    ''' Checks balance only when the accounting interface is active, and any other status passes.
    ''' Both labels are converted with CDec, so non-numeric label text throws to the caller.
    ''' Example: 1500.00 against 1499.99 returns False.
    ''' </summary>
    Private Function Validar_PolizaDescuadrada() As Boolean
        If modStaCnx = "1" Then
            If (CDec(lblDebe.Text) = CDec(lblHaber.Text)) = False Then
                ErrorProv.SetError(lblDebe, "La póliza está descuadrada.")
                MessageBox.Show("La póliza está descuadrada." & Chr(13) & "No se permite registrar.", "Proceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ErrorProv.SetError(lblDebe, "")
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Opens cnnBDCnt once and moves the grid's current row through every davCdx2 row, checking
    ''' each account with Leer_CtaContab2. The first missing account, or any error such as a null
    ''' aCta, closes the connection and returns False. An empty view passes.
    ''' </summary>
    Private Function Validar_CuentasContablesCdx() As Boolean
        If davCdx2.Count > 0 Then
            grdCdx2.CurrentRowIndex() = 0
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            For intI = 0 To davCdx2.Count - 1
                Try
                    strCtaContab = davCdx2(grdCdx2.CurrentRowIndex)("aCta")
                    Leer_CtaContab2()
                    If bolExisteCnt = False Then
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim(), "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cnnBDCnt.Close()
                        cnnBDCnt.Dispose()
                        Return False
                    End If
                Catch ex As Exception
                    MessageBox.Show("No existe la cuenta contable " & strCtaContab.Trim(), "Error en datos...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cnnBDCnt.Close()
                    cnnBDCnt.Dispose()
                    Return False
                End Try
                grdCdx2.CurrentRowIndex() = intI + 1
            Next
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End If
        Return True
    End Function
    Private Function Validar_LineasPorFactura() As Boolean
        ' A limit of 0, or text that Val reads as 0, means no limit. Example: limit 20 and 22
        ' lines fails and returns focus to the product field.
        If Val(modLinFac) > 0 Then
            Calcular_decLinFac()
            If decLinFac > Val(modLinFac) Then
                MessageBox.Show("Excede el numero de líneas por factura." & Chr(13) & "Hay " & decLinFac & ",líneas de " & Val(modLinFac) & " autorizadas.", "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Focus_Insumo()
                Return False
            End If
        End If
        Return True
    End Function
    Private Function Validar_FacturasEnCero() As Boolean
        ' Zero-total invoices are rejected only when position 15 of modVecFac is "0". Any other
        ' value allows them.
        If Mid(modVecFac, 15, 1) = "0" Then
            If decTotTot = 0 Then
                ErrorProv.SetError(lblTot, "No se permite registrar facturas en cero.")
                Return False
            Else
                ErrorProv.SetError(lblTot, "")
            End If
        End If
        Return True
    End Function
End Class
