' Loads documents from the operations database so one can be picked and reprinted. Exhibe_Docs
' fills the shared davDoc view with every F, N and K document. Ejecuta_Filtro narrows that view,
' and Carga_Subtotal recomputes each row's subtotal and total from vwMov. Once a document key is
' in strClave, Leer_Factura copies its OpeDoc header into the form and Leer_Cdx or
' Carga_RegsFactura load its lines. Carga_Subtotal needs Exhibe_Docs to have run first, and it
' overwrites strClave with each row's key as it goes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmFac_ReimprimeFactura
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Reads the OpeDoc row whose key is strClave and copies its columns, by position, into
	''' controls and fields. Each column has its own Try, so a null or wrong-typed value gets a
	''' default without stopping the rest. bolExisteCiu is set to True only when a row was actually
	''' read.
	''' </summary>
	Private Sub Leer_Factura()
		Try
			cnnBDOpe.ConnectionString = modstrcnnBDOpe
			cnnBDOpe.Open()
			strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = " & PreparaStr(strClave)
			cmdDoc = New SqlCommand(strDoc, cnnBDOpe)
			dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpe)
			darDoc = cmdDoc.ExecuteReader
			If darDoc.HasRows Then
				If darDoc.Read Then
					Try
						' Column 2 holds the type code, which maps to the combo text; any other
						' code leaves the combo blank.
						strTip = darDoc.GetString(2).Trim()
						Select Case strTip
							Case "F"
								cmbTip.Text = "Factura"
							Case "N"
								cmbTip.Text = "Nota crédito"
							Case "K"
								cmbTip.Text = "Nota venta"
							Case Else
								cmbTip.Text = ""
						End Select
					Catch ex As Exception
						cmbTip.Text = ""
					End Try
					Try
						lblPrv.Text = darDoc.GetString(5)
					Catch ex As Exception
						lblPrv.Text = ""
					End Try
					Try
						txtPrv.Text = darDoc.GetString(3).Trim()
						' Leer_Prv runs only when column 3 was read; if either step throws, the
						' provider box is cleared.
						Leer_Prv()
					Catch ex As Exception
						txtPrv.Text = ""
					End Try
					Try
						txtFac.Text = darDoc.GetString(4).Trim()
					Catch ex As Exception
						txtFac.Text = ""
					End Try
					' When position 56 of modVecFac is "1", the number is shown without leading
					' zeros, so "000123" becomes "123". A non-numeric number is left as it was.
					If Mid(modVecFac, 56, 1) = "1" Then
						Try
							txtFac.Text = CInt(txtFac.Text).ToString
						Catch ex As Exception
						End Try
					End If
					Try
						txtAlm.Text = darDoc.GetString(6).Trim()
						Leer_Almacen()
					Catch ex As Exception
						txtAlm.Text = ""
					End Try
					Try
						dtpFec.Text = darDoc.GetDateTime(8).ToShortDateString
						' datFecFac keeps only the date part. On failure dtpFec shows today, but
						' datFecFac keeps whatever value it had before.
						datFecFac = CDate(darDoc.GetDateTime(8).ToShortDateString)
					Catch ex As Exception
						dtpFec.Text = Today.ToShortDateString
					End Try
					Try
						txtTca.Text = CStr(darDoc.GetDecimal(10))
					Catch ex As Exception
						txtTca.Text = "1"
					End Try
					' A rate below 1, including 0 or a negative value, is raised to 1, so the
					' division by decTca further down never divides by zero. For example, 0.5
					' becomes "1.00000" and 19.5 becomes "19.50000".
					decTca = CDec(txtTca.Text)
					If decTca < 1 Then decTca = 1
					txtTca.Text = Format(decTca, "###0.00000")
					Try
						lblPorIva.Text = darDoc.GetDecimal(12).ToString
					Catch ex As Exception
						lblPorIva.Text = "0"
					End Try
					lblPorIva.Text = Format(CDec(lblPorIva.Text), "###0.0000")
					decPiv = CDec(lblPorIva.Text)
					' The frame is enabled only while the currency is set from column 14, then
					' disabled, so the currency stays read-only. Setting a radio fires its
					' CheckedChanged handler, which recolours the labels.
					fraMon.Enabled = True
					Try
						strMon = darDoc.GetString(14)
						' A "0" means pesos and any other value means dollars; an unreadable
						' column falls back to pesos.
						If strMon = "0" Then
							radP.Checked = True
						Else
							radD.Checked = True
						End If
					Catch ex As Exception
						radP.Checked = True
					End Try
					fraMon.Enabled = False
					Try
						txtIva.Text = CStr(darDoc.GetDecimal(13))
					Catch ex As Exception
						txtIva.Text = "0"
					End Try
					decTotIva = CDec(txtIva.Text)
					' For dollar documents the stored IVA is divided by the clamped rate. For
					' example, a stored 1950 with rate 19.5 shows as 100.00.
					If radD.Checked = True Then
						decTotIva = decTotIva / decTca
					End If
					txtIva.Text = Format(decTotIva, "#,##0.00")
					Try
						txtPed.Text = darDoc.GetString(15)
					Catch ex As Exception
						txtPed.Text = ""
					End Try
					Try
						dtpFei.Text = darDoc.GetDateTime(16).ToShortDateString
					Catch ex As Exception
						dtpFei.Text = Today.ToShortDateString
					End Try
					Try
						txtAdu.Text = darDoc.GetString(17)
					Catch ex As Exception
						txtAdu.Text = ""
					End Try
					Try
						txtTabIva.Text = darDoc.GetString(18)
					Catch ex As Exception
						txtTabIva.Text = ""
					End Try
					Try
						lblPol.Text = darDoc.GetString(19)
					Catch ex As Exception
						lblPol.Text = ""
					End Try
					Try
						' Columns 29, 31, 32 and 39 go into fields rather than controls, with
						' empty strings when they are missing.
						mFeFecDoc = darDoc.GetString(29)
					Catch ex As Exception
						mFeFecDoc = ""
					End Try
					Try
						mFeNumApr = darDoc.GetString(31)
					Catch ex As Exception
						mFeNumApr = ""
					End Try
					Try
						mFeAnoApr = darDoc.GetString(32)
					Catch ex As Exception
						mFeAnoApr = ""
					End Try
					Try
						mQrcode = darDoc.GetString(39).Trim()
					Catch ex As Exception
						mQrcode = ""
					End Try
					'TIPO DE FACTURA
					Try
						' A missing type column counts as "0", an ordinary invoice with no
						' retention frames.
						mTipoFac = darDoc.GetString(55).Trim()
					Catch ex As Exception
						mTipoFac = "0"
					End Try
					'TIPO DE PAGO
					Try
						' A missing column 45 defaults to "01".
						mMetPagDes = darDoc.GetString(45).Trim()
					Catch ex As Exception
						mMetPagDes = "01"
					End Try
					'POLIZA
					modClavePol = lblPol.Text
					chkIva.Enabled = False
					' The type code picks the heading and which retention frames show: 1 and 2
					' show both IVA and ISR, 3 shows only IVA. A code outside 0 to 3 changes none
					' of these controls.
					Select Case mTipoFac
						Case "0"
							lblFac.Text = ""
							fraIva.Visible = False
							fraIsr.Visible = False
							lblRetIsr.Text = ""
							lblRetIva.Text = ""
						Case "1"
							lblFac.Text = "RECIBO DE HONORARIOS"
							fraIva.Visible = True
							fraIsr.Visible = True
							lblRetIsr.Text = ""
							lblRetIva.Text = ""
						Case "2"
							lblFac.Text = "RECIBO DE ARRENDAMIENTO"
							fraIva.Visible = True
							fraIsr.Visible = True
							lblRetIsr.Text = ""
							lblRetIva.Text = ""
						Case "3"
							lblFac.Text = "FACTURA DE DESPERDICIO"
							fraIva.Visible = True
							fraIsr.Visible = False
							lblRetIsr.Text = ""
							lblRetIva.Text = ""
					End Select
					bolExisteCiu = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message.ToString)
		Finally
			' Runs whether or not the read succeeded, so the reader and connection are closed on
			' every path.
			cmdDoc.Dispose()
			dapDoc.Dispose()
			darDoc.Close()
			cnnBDOpe.Close()
			cnnBDOpe.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Loads the vwMov rows for strClave into a dataset and binds its default view to grdCdx.
	''' </summary>
	Private Sub Leer_Cdx()
		Try
			cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
			cnnBDOpeCdxIns.Open()
			strCdxIns = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
			dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
			dasCdxIns = New DataSet
			dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
			If Not dasCdxIns Is Nothing Then
				davCdxIns = New DataView
				davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
				grdCdx.DataSource = davCdxIns
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message.ToString)
		Finally
			dapCdxIns.Dispose()
			dasCdxIns.Dispose()
			cnnBDOpeCdxIns.Close()
			cnnBDOpeCdxIns.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Loads every document of type F, N or K, ordered by date and then number. The view is bound
	''' to grdDoc and its row count goes to lblDoc. datDoc keeps a reference to the loaded table.
	''' </summary>
	Private Sub Exhibe_Docs()
		Try
			cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
			cnnBDOpeDoc.Open()
			strDoc = "SELECT * FROM vwDoc WHERE aTip = " & PreparaStr("F") & " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("K") & " ORDER BY aFec, aFac"
			dapDoc.SelectCommand = New SqlCommand(strDoc, cnnBDOpeDoc)
			dasDoc = New DataSet
			dapDoc.Fill(dasDoc, "tabDoc")
			datDoc = dasDoc.Tables("tabDoc")
			If Not dasDoc Is Nothing Then
				davDoc = New DataView
				davDoc = dasDoc.Tables("tabDoc").DefaultView
				grdDoc.DataSource = davDoc
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapDoc.Dispose()
			dasDoc.Dispose()
			cnnBDOpeDoc.Close()
			cnnBDOpeDoc.Dispose()
		End Try
		lblDoc.Text = davDoc.Count.ToString
	End Sub

	''' <summary>
	''' For each document row, sums aExt in vwMov for that key over one connection that stays open,
	''' then writes aSub and aTot. The progress bar steps once per row; intMax is set to the row
	''' count before Parametros_ProgressBar runs.
	''' </summary>
	Private Sub Carga_Subtotal()
		If davDoc.Count > 0 Then
			intMax = davDoc.Count
			Parametros_ProgressBar()
			cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
			cnnBDOpeCdxIns.Open()
			For intI = 0 To davDoc.Count - 1
				PBar1.PerformStep()
				Try
					dr1 = dasDoc.Tables("tabDoc").Rows(intI)
					Try
						' strClave is overwritten here, so after the loop it holds the last row's
						' key.
						strClave = CStr(dr1("aCve"))
						strSum = "SELECT SUM(aExt) FROM vwMov WHERE aCve = " & PreparaStr(strClave)
						cmdSum = New SqlCommand(strSum, cnnBDOpeCdxIns)
						Try
							' A key with no movements sums to a null, the conversion fails, and
							' the subtotal becomes 0.
							decSub = CDec(cmdSum.ExecuteScalar)
						Catch ex As Exception
							decSub = 0
						End Try
						dr1.Item("aSub") = decSub
						' Example: movements with extensions 100 and 50 and aIva 24 give aSub 150
						' and aTot 174.
						dr1.Item("aTot") = decSub + dr1.Item("aIva")
					Catch ex As Exception
					End Try
				Catch ex As Exception
					MessageBox.Show(ex.Message.ToString)
				End Try
			Next intI
			cnnBDOpeCdxIns.Close()
			cnnBDOpeCdxIns.Dispose()
			PBar1.Visible = False
		End If
	End Sub

	''' <summary>
	''' Builds one report row per movement of document strClave, ordered by OpeMov_Con. The rows are
	''' left in datCdxIns and davCdxIns and are not bound to any grid.
	''' </summary>
	Private Sub Carga_RegsFactura()
		Try
			cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
			cnnBDOpeCdxIns.Open()

			' aExt is quantity times unit price and aExc is quantity times cost. The literal
			' columns ('-', zero decimals, an empty image) add fixed placeholder columns whose
			' types come from the literals. Outer joins keep movement rows even when the lookup
			' tables have no match.
			strCdxIns = "SELECT   OpeMov.OpeMov_Con AS aCon, OpeMov.OpeMov_Cve AS aCve, OpeMov.OpeMov_Ins AS aIns, OpeIns.OpeIns_Des AS aDes, OpeMov.OpeMov_Can AS aCan, " & _
						"OpeIns.OpeIns_Uco AS aUco, OpeMov.OpeMov_Uni AS aUni, OpeMov.OpeMov_Cto AS aCto, OpeMov.OpeMov_Can * OpeMov.OpeMov_Uni AS aExt, " & _
						"OpeMov.OpeMov_Can * OpeMov.OpeMov_Cto AS aExc, OpeIns.OpeIns_Iva AS aTiv, OpeDoc.OpeDoc_Num AS aNum, OpeDoc.OpeDoc_Nom AS aNom, OpeDoc.OpeDoc_Fec AS aFec, OpeDoc.OpeDoc_Tca AS aTca, " & _
						"OpeDoc.OpeDoc_Tip AS aTip, OpeDoc.OpeDoc_Fac AS aFac, OpeDoc.OpeDoc_Alo AS aAlo, OpeDoc.OpeDoc_Ald AS aAld, OpeMov.OpeMov_Iva AS aIva, " & _
						"OpePrv.OpePrv_Rfc AS aRfc, OpePrv.OpePrv_Dom AS aDom, OpePrv.OpePrv_Col AS aCol, OpeCiu.OpeCiu_Ciu AS aCiu, OpePrv.OpePrv_Cp AS aCp, " & _
						"OpePrv.OpePrv_Fol AS aFol, OpePrv.OpePrv_Cur AS aCur, OpeDoc.OpeDoc_Mon AS aMon, OpeIns.OpeIns_Gpo AS aGpo, OpeIns.OpeIns_Sel AS aSel, " & _
						"MONTH(OpeDoc.OpeDoc_Fec) AS aMes, OpeIns.OpeIns_Tip AS aTii, OpeIns.OpeIns_Pco AS aPco, OpeMov.OpeMov_Pes AS aPes, 0.0000 AS aPun, " & _
						"OpeDoc.OpeDoc_Hoj AS aHoj, OpeDoc.OpeDoc_Ord AS aOrd, OpeDoc.OpeDoc_Age AS aAge, OpeCc.OpeCc_Nom AS aCc, OpeDoc.OpeDoc_Ped AS aDPed, " & _
						"OpeDoc.OpeDoc_Fei AS aDFei, OpeDoc.OpeDoc_Adu AS aDAdu, OpeIns.OpeIns_Ped AS aIPed, OpePed.OpePed_Fec AS aIFec, OpePed.OpePed_Adu AS aIAdu, " & _
						"OpeMov.OpeMov_Txt AS aTxt, OpeDoc.OpeDoc_FeCadOri AS aCadOri, OpeDoc.OpeDoc_FeSelDig AS aSelDig, OpeDoc.OpeDoc_FeFec AS aFeFec, " & _
						"OpeDoc.OpeDoc_FeNumCer AS aFeNumCer, OpeDoc.OpeDoc_FeNumApr AS aFeNumApr, OpeDoc.OpeDoc_FeAnoApr AS aFeAnoApr, CAST('' AS Image) AS aJpg, " & _
						"OpeDoc.OpeDoc_Uuid AS aUuid, OpeDoc.OpeDoc_FecCert AS aFecCert, OpeDoc.OpeDoc_Qrc AS aQrc, OpeDoc.OpeDoc_CadOriCerSat AS aCadOriCerSat, " & _
						"OpeDoc.OpeDoc_SelloSat AS aSelloSat, OpeDoc.OpeDoc_CertSat AS aCertSat, OpeDoc.OpeDoc_Iva AS aIvaDoc, " & _
						"OpeIns.OpeIns_CatSat AS aCveSat, OpeIns.OpeIns_UniSat AS aUniSat, '-' AS aDesCveSat, '-' AS aDesUniSat, '-' AS aTraslados, '-' AS aBase, " & _
						"'-' AS aImpuesto, '-' AS aTipoFactor, '-' AS aTasaOcuota, '-' AS aImporte, 0.000000 AS aIsrTasaCuota, 0.000000 AS aIvaTasaCuota, " & _
						"0.00 AS aIsrRet, 0.00 AS aIvaRet, OpeIns.OpeIns_CtaPredial AS aCtaPred, OpeDoc.OpeDoc_RegFis AS aRegFis, OpeDoc.OpeDoc_ForPag AS aForPag, " & _
						"OpeDoc.OpeDoc_MetPag AS aMetPag, OpeDoc.OpeDoc_CtaPag AS aCtaPag " & _
						"FROM     OpeCiu RIGHT OUTER JOIN OpeMov LEFT OUTER JOIN OpeIns ON OpeMov.OpeMov_Ins = OpeIns.OpeIns_Cve LEFT OUTER JOIN OpePed ON OpeIns.OpeIns_Ped = OpePed.OpePed_Ped LEFT OUTER JOIN OpeCc RIGHT OUTER JOIN " & _
						"OpeDoc ON OpeCc.OpeCc_Cve = OpeDoc.OpeDoc_Cc ON OpeMov.OpeMov_Cve = OpeDoc.OpeDoc_Cve LEFT OUTER JOIN OpePrv ON OpeDoc.OpeDoc_Num = OpePrv.OpePrv_Cve ON " & _
						"OpeCiu.OpeCiu_Cve = OpePrv.OpePrv_Ciu WHERE OpeMov.OpeMov_Cve = " & PreparaStr(strClave) & " ORDER BY OpeMov.OpeMov_Con"
			dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
			dasCdxIns = New DataSet
			dapCdxIns.Fill(dasCdxIns, "tabCdxIns")
			datCdxIns = dasCdxIns.Tables("tabCdxIns")
			If Not dasCdxIns Is Nothing Then
				davCdxIns = New DataView
				davCdxIns = dasCdxIns.Tables("tabCdxIns").DefaultView
			End If
		Catch ex As Exception
			MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			dapCdxIns.Dispose()
			dasCdxIns.Dispose()
			cnnBDOpeCdxIns.Close()
			cnnBDOpeCdxIns.Dispose()
		End Try
	End Sub

	Private Sub Procesa_grid()
		Ejecuta_Filtro()
		grdDoc.DataSource = davDoc
		lblDoc.Text = davDoc.Count.ToString
	End Sub

	''' <summary>
	''' Builds the RowFilter for davDoc by joining clauses with AND. The name clause is added only
	''' when a name is typed, and the type clause is skipped when index 3 is selected. The number
	''' clause and the date range are always added.
	''' </summary>
	Private Sub Ejecuta_Filtro()
		Select Case cmbTipo.SelectedIndex
			Case 0
				strTip = "F"
				lblTit.Text = "Factura"
			Case 1
				strTip = "N"
				lblTit.Text = "Nota de crédito"
			Case 2
				strTip = "K"
				lblTit.Text = "Nota Venta"
			Case Else
				strTip = ""
				lblTit.Text = ""
		End Select
		' The name is matched anywhere in aNom, and single quotes are doubled so a name such as
		' O'Neil stays a valid filter literal.
		strFilNombre = "(aNom LIKE " & Chr(39) & "*" & txtNombre.Text.Replace("'", "''") & "*" & Chr(39) & ")"
		' The number is a prefix match, so an empty box becomes "*" and matches any number.
		strFilFac = "(aFac LIKE " & PreparaStr(txtFactura.Text & "*") & ")"
		strFilTipo = "(aTip = " & PreparaStr(strTip) & ")"
		strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
		strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
		strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
		strFiltro = ""
		If txtNombre.Text <> "" Then
			strFiltro = strFilNombre
		End If
		If strFiltro = "" Then
			strFiltro = strFilFac
		Else
			strFiltro = strFiltro & " AND " & strFilFac
		End If
		If cmbTipo.SelectedIndex <> 3 Then
			If strFiltro = "" Then
				strFiltro = strFilTipo
			Else
				strFiltro = strFiltro & " AND " & strFilTipo
			End If
		End If
		If strFiltro = "" Then
			strFiltro = strFilFecha
		Else
			strFiltro = strFiltro & " AND " & strFilFecha
		End If
		davDoc.RowFilter = strFiltro
		' A copy of the final filter is kept in modStrFiltro.
		modStrFiltro = strFiltro
	End Sub

	''' <summary>
	''' Limits both date pickers to the span from the earliest to the latest OpeDoc date and starts
	''' them at those ends. A null result, as from an empty table, falls back to today. Any other
	''' error is silently ignored.
	''' </summary>
	Private Sub Limite_Fechas()
		Try
			cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
			cnnBDOpeFec.Open()
			strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc"
			cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
			Try
				datFecha1 = CDate(cmdFec.ExecuteScalar)
			Catch ex As Exception
				datFecha1 = Today
			End Try
			strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc"
			cmdFec = New SqlCommand(strFec, cnnBDOpeFec)
			Try
				datFecha2 = CDate(cmdFec.ExecuteScalar)
			Catch ex As Exception
				datFecha2 = Today
			End Try
			dtpFechaIni.MinDate = datFecha1
			dtpFechaIni.MaxDate = datFecha2
			dtpFechaFin.MinDate = datFecha1
			dtpFechaFin.MaxDate = datFecha2
			dtpFechaIni.Text = datFecha1.ToShortDateString
			dtpFechaFin.Text = datFecha2.ToShortDateString
		Catch ex As Exception
		Finally
			cnnBDOpeFec.Close()
			cnnBDOpeFec.Dispose()
		End Try
	End Sub

	''' <summary>
	''' When the selection switches, both radio handlers fire. Each one paints from its own Checked
	''' state, so the order they run in does not change the result.
	''' </summary>
	Private Sub radP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radP.CheckedChanged
		If radP.Checked Then
			Exhibe_Pesos()
		Else
			Exhibe_Dolares()
		End If
	End Sub

	Private Sub radD_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radD.CheckedChanged
		If radD.Checked Then
			Exhibe_Dolares()
		Else
			Exhibe_Pesos()
		End If
	End Sub

	''' <summary>
	''' Dollars are shown in green and pesos in blue, on both the labels and the grid caption.
	''' </summary>
	Private Sub Exhibe_Dolares()
		lblMon.Text = "Dólares"
		lblMon.ForeColor = System.Drawing.Color.Green
		lblImporteTexto.ForeColor = System.Drawing.Color.Green
		grdCdx.CaptionText = "Factura  en  Dólares"
		grdCdx.CaptionBackColor = System.Drawing.Color.Green
	End Sub

	Private Sub Exhibe_Pesos()
		lblMon.Text = "Pesos"
		lblMon.ForeColor = System.Drawing.Color.Blue
		lblImporteTexto.ForeColor = System.Drawing.Color.Blue
		grdCdx.CaptionText = "Factura  en  Pesos"
		grdCdx.CaptionBackColor = System.Drawing.Color.Blue
	End Sub
End Class
