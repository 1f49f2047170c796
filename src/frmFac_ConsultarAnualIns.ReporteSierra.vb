' Builds the special billing report behind the toolbar button, and modRep picks the layout. Case
' 29 fills one row per item for five fixed item codes, with an amount for each month up to the one
' chosen in cmbMes and a yearly total; the amounts can be limited to the client group typed in
' txtGpoCli. Case 31 fills one row per month with amounts by product group, invoice counts, tax
' and totals. In both cases the report query goes into strCdxSie before Carga_grid runs, and the
' movement query goes into strMov2 before Leer_Mov2 runs. The rows are then read back through
' davCdxSie, dasCdxSie and datMov2. Each case finishes by setting modFiltros, modDataView and a
' temporary modRep, then opens frmFac_ImpReportes as a modal dialog.
Partial Public Class frmFac_ConsultarAnualIns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only modRep values 29 and 31 are handled; any other value makes the button do nothing.
    ''' </summary>
    Private Sub SierraToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SierraToolStripButton.Click
        Select Case modRep

            Case 29

                ' Each month column starts at 0.00 and aSta starts at '-', so the loop below fills
                ' the loaded rows in place and adds no new rows.
                strCdxSie = "SELECT OpeIns_Cve AS aCve, OpeIns_Des AS aDes, OpeIns_Uco AS aUco, OpeIns_Fec AS aFec, OpeIns_Pco AS aPre, OpeIns_Gpo AS aGpo, 0.00 AS Ene, 0.00 AS Feb, 0.00 AS Mar, 0.00 AS Abr, 0.00 AS May, 0.00 AS Jun, 0.00 AS Jul, 0.00 AS Ago, 0.00 AS Sep, 0.00 AS Oct, 0.00 AS Nov, 0.00 AS Dic, 0.00 AS aTot, 0.00 AS aPrm, '-' AS aSta " & _
                            "FROM OpeIns " & _
                            "WHERE   (OpeIns_Cve = '100301') OR (OpeIns_Cve = '100302') OR (OpeIns_Cve = '100304') OR (OpeIns_Cve = '100305') OR (OpeIns_Cve = '100306')"

                Carga_grid()

                If davCdxSie.Count > 0 Then

                    ' aExt is quantity times unit price, for example 3 × 150.00 = 450.00. aMes is
                    ' the month number of the document date, and aGpoCli is used for the optional
                    ' client group filter.
                    strMov2 = "SELECT OpeMov_Cve AS aCve, OpeMov_Ins AS aIns, OpeMov_Can AS aCan, OpeMov_Uni AS aUni, OpeMov_Can * OpeMov_Uni AS aExt, OpeCli_Gpo AS aGpoCli, MONTH(OpeDoc_Fec) AS aMes, OpeDoc_Tip AS aTip, OpeIns_Gpo AS aGpo " & _
                              "FROM OpeMov INNER JOIN OpeIns ON OpeMov_Ins = OpeIns_Cve INNER JOIN OpeDoc ON OpeMov_Cve = OpeDoc_Cve INNER JOIN OpeCli ON OpeDoc_Num = OpeCli_Cve " & _
                              "WHERE (OpeDoc_Tip = " & PreparaStr("F") & ") AND ((OpeMov_Ins = '100301') OR (OpeMov_Ins = '100302') OR (OpeMov_Ins = '100304') OR (OpeMov_Ins = '100305') OR (OpeMov_Ins = '100306'))"

                    Leer_Mov2()

                    ' Inicio Controles de Progreso
                    intMax = davCdxSie.Count
                    Parametros_ProgressBar()

                    ' SelectedIndex counts from zero, so Marzo (index 2) gives 3 and covers
                    ' January to March. An index of -1 gives 0, and then no month is filled.
                    intMaxMes = cmbMes.SelectedIndex + 1

                    ' Por cada concepto
                    For intI = 0 To davCdxSie.Count - 1
                        PBar1.PerformStep()

                        ' decSub is reset for each item, so aTot holds only that item's months.
                        decSub = 0

                        Try
                            ' If this read fails, the error is ignored and dr1 and strIns keep the
                            ' values from the previous item.
                            dr1 = dasCdxSie.Tables("tabCdxSie").Rows.Item(intI)
                            strIns = dr1.Item("aCve")
                        Catch ex As Exception
                        End Try

                        ' The item, type and group conditions do not change inside the month loop,
                        ' so they are built once per item.
                        strFilIns = "(aIns = " & PreparaStr(strIns) & ")"
                        strFilTip = "(aTip = " & PreparaStr("F") & ")"
                        strFilGpo = "(aGpoCli = " & PreparaStr(txtGpoCli.Text.Trim) & ")"

                        For intMes = 1 To intMaxMes
                            Try
                                ' Setting aSta to "1" marks the row as processed. It is set again
                                ' on every month, which has the same effect as setting it once.
                                dr1("aSta") = "1"
                                strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"

                                ' An empty group box leaves out the group condition, so movements
                                ' from every client group are counted.
                                If txtGpoCli.Text.Trim = "" Then
                                    strFiltro = strFilIns & " AND " & strFilMes & " AND " & strFilTip
                                Else
                                    strFiltro = strFilIns & " AND " & strFilMes & " AND " & strFilTip & " AND " & strFilGpo
                                End If

                                Try
                                    ' Any failure in Compute or in converting its result, such as
                                    ' a month with no matching movements, is treated as 0.
                                    decMes = datMov2.Compute("SUM(aExt)", strFiltro)
                                Catch ex As Exception
                                    decMes = 0
                                End Try

                                ' Split al importe
                                Select Case intMes
                                    Case 1
                                        dr1("Ene") = decMes
                                    Case 2
                                        dr1("Feb") = decMes
                                    Case 3
                                        dr1("Mar") = decMes
                                    Case 4
                                        dr1("Abr") = decMes
                                    Case 5
                                        dr1("May") = decMes
                                    Case 6
                                        dr1("Jun") = decMes
                                    Case 7
                                        dr1("Jul") = decMes
                                    Case 8
                                        dr1("Ago") = decMes
                                    Case 9
                                        dr1("Sep") = decMes
                                    Case 10
                                        dr1("Oct") = decMes
                                    Case 11
                                        dr1("Nov") = decMes
                                    Case 12
                                        dr1("Dic") = decMes
                                End Select

                                ' Worked example: January 450.00, February 0, March 200.00 gives
                                ' decSub = 650.00, which is written to aTot after the month loop.
                                decSub = decSub + decMes

                            Catch ex As Exception
                                ' An error in one month is shown to the user, and the loop goes on
                                ' with the next month.
                                MessageBox.Show(ex.Message.ToString)
                            End Try
                        Next

                        dr1("aTot") = decSub

                    Next

                    PBar1.Visible = False                       ' Desactivar control de avance

                End If

                ' Muestra Reportes
                Cursor.Current = Cursors.WaitCursor
                strMsg = "Reporte especial Sierra"
                ' strMes is the name of the last month the report covers, and it is used only in
                ' the caption.
                Select Case cmbMes.SelectedIndex
                Case 0 : strMes = "Enero"
                Case 1 : strMes = "Febrero"
                Case 2 : strMes = "Marzo"
                Case 3 : strMes = "Abril"
                Case 4 : strMes = "Mayo"
                Case 5 : strMes = "Junio"
                Case 6 : strMes = "Julio"
                Case 7 : strMes = "Agosto"
                Case 8 : strMes = "Septiembre"
                Case 9 : strMes = "Octubre"
                Case 10 : strMes = "Noviembre"
                Case 11 : strMes = "Diciembre"
                End Select
                ' Example caption: "Facturación a Marzo del " followed by modAno.
                modFiltros = "Facturación a " & strMes & " del " & modAno
                ' Len returns a nonzero length for any text, which counts as True. The text is
                ' trimmed here, like the filter check above.
                If Len(txtGpoCli.Text.Trim) Then
                    Try
                        ' When a group is typed, the caption also shows the group code and
                        ' strNomGpoCli.
                        modFiltros = modFiltros & "  -  G" & txtGpoCli.Text & " " & strNomGpoCli.Trim
                    Catch ex As Exception
                    End Try
                End If
                ' The dialog is modal, so modRep stays 34 until the dialog closes and is then set
                ' back to 29 for the next click.
                modDataView = davCdxSie
                modRep = 34
                Dim NewMDI As New frmFac_ImpReportes                      ' Pantalla para filtros
                NewMDI.ShowDialog()
                NewMDI.Dispose()
                modRep = 29
                Cursor.Current = Cursors.Default

            Case 31

                ' This query loads one row per OpeGpo record. Rows 1 to 12 are used as months, and
                ' their aMes value is replaced by a month abbreviation.
                strCdxSie = "SELECT OpeGpo_Clave AS aMes, 0.00 AS aEqu, 0.00 AS aAcc, 0.00 AS aSft, 0.00 AS aAse, 0.00 AS aSop, 0.00 AS aOtr, 0.00 AS aInt, 0.00 AS aEyA, 0.00 AS aSyA, 0.00 AS aSub, 0.00 AS aIva, 0.00 AS aTot, 0 AS aFac, 0 AS aRea, 0 AS aCan, '-' AS aSta " & _
                            "FROM OpeGpo"
                Carga_grid()

                If davCdxSie.Count > 0 Then

                    ' Inicio Controles de Progreso
                    intMaxMes = cmbMes.SelectedIndex + 1
                    ' Here the progress bar counts months, not rows.
                    intMax = intMaxMes
                    Parametros_ProgressBar()

                    ' The whole view is read once, and every amount below is filtered in memory by
                    ' aGpo, aTip and aMes.
                    strMov2 = "SELECT * FROM vwMov "
                    Leer_Mov2()

                    ' decFac adds up across all months. decSub is worked out again for each row.
                    decSub = 0
                    decFac = 0

                    ' Por cada mes
                    For intMes = 1 To intMaxMes
                        PBar1.PerformStep()

                        Try

                            ' Rows are addressed by month number, so January uses row 1 and row 0
                            ' is never filled. An index past the end throws, and the error is
                            ' shown by the Catch below.
                            dr1 = dasCdxSie.Tables("tabCdxSie").Rows.Item(intMes)

                            Select Case intMes
                                Case 1 : dr1("aMes") = "Ene"
                                Case 2 : dr1("aMes") = "Feb"
                                Case 3 : dr1("aMes") = "Mar"
                                Case 4 : dr1("aMes") = "Abr"
                                Case 5 : dr1("aMes") = "May"
                                Case 6 : dr1("aMes") = "Jun"
                                Case 7 : dr1("aMes") = "Jul"
                                Case 8 : dr1("aMes") = "Ago"
                                Case 9 : dr1("aMes") = "Sep"
                                Case 10 : dr1("aMes") = "Oct"
                                Case 11 : dr1("aMes") = "Nov"
                                Case 12 : dr1("aMes") = "Dic"
                            End Select

                            dr1("aSta") = "1"

                            ' Importes
                            strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                            strFilTip = "(aTip = " & PreparaStr("F") & ")"

                            For intI = 1 To 7
                                ' The group number is padded to three digits: intI = 4 gives
                                ' Len("4") = 1, then StrDup(2, "0") = "00", so the key is "004".
                                strClave = StrDup(3 - Len(intI.ToString.Trim), "0") & intI.ToString.Trim
                                strFilGpo = "(aGpo = " & PreparaStr(strClave) & ")"

                                strFiltro = strFilGpo & " AND " & strFilTip & " AND " & strFilMes

                                Try
                                    ' No match or a failed conversion leaves that group's column
                                    ' at 0.
                                    decMes = datMov2.Compute("SUM(aExt)", strFiltro)
                                Catch ex As Exception
                                    decMes = 0
                                End Try

                                ' Split al importe
                                Select Case intI
                                    Case 1 : dr1("aEqu") = decMes
                                    Case 2 : dr1("aAcc") = decMes
                                    Case 3 : dr1("aSft") = decMes
                                    Case 4 : dr1("aAse") = decMes
                                    Case 5 : dr1("aSop") = decMes
                                    Case 6 : dr1("aOtr") = decMes
                                    Case 7 : dr1("aInt") = decMes
                                End Select

                            Next

                            ' Total renglon
                            dr1("aEyA") = dr1("aEqu") + dr1("aAcc")

                            ' Acumula Facturación
                            decTem = dr1("aEyA")
                            decFac = decFac + decTem

                            dr1("aSyA") = dr1("aSft") + dr1("aAse")

                            ' aSub is the sum of all seven group columns. aEyA and aSyA above are
                            ' partial sums of two columns each.
                            decSub = dr1("aEqu") + dr1("aAcc") + dr1("aSft") + dr1("aAse") + dr1("aSop") + dr1("aOtr") + dr1("aInt")
                            dr1("aSub") = decSub

                        Catch ex As Exception
                            MessageBox.Show(ex.Message.ToString)
                        End Try

                    Next

                    ' Agrega Facs Area, IVAs y Totales
                    strMov2 = "SELECT OpeDoc_Fac AS aFac, OpeDoc_Tip AS aTip, MONTH(OpeDoc_Fec) AS aMes, OpeDoc_Iva as aIva FROM OpeDoc"
                    Leer_Mov2()

                    For intMes = 1 To intMaxMes

                        ' Importes del mes
                        strFilMes = "(aMes = " & PreparaStr(intMes.ToString) & ")"
                        Try
                            ' Every error in this loop is ignored without a message, and the row
                            ' keeps whatever the first loop wrote.
                            dr1 = dasCdxSie.Tables("tabCdxSie").Rows.Item(intMes)

                            ' Facturas realizadas
                            strFilTip = "(aTip = " & PreparaStr("F") & ")"
                            strFiltro = strFilMes & " AND " & strFilTip
                            Try
                                ' Type 'F' documents go to aRea and type 'Z' documents go to aCan.
                                ' aFac is their sum, for example 40 + 2 = 42.
                                intFacs = datMov2.Compute("COUNT(aFac)", strFiltro)
                            Catch ex As Exception
                                intFacs = 0
                            End Try
                            dr1("aRea") = intFacs

                            strFilTip = "(aTip = " & PreparaStr("Z") & ")"
                            strFiltro = strFilMes & " AND " & strFilTip
                            Try
                                intFacs = datMov2.Compute("COUNT(aFac)", strFiltro)
                            Catch ex As Exception
                                intFacs = 0
                            End Try
                            dr1("aCan") = intFacs

                            dr1("aFac") = dr1("aRea") + dr1("aCan")

                            ' Iva del mes
                            strFilTip = "(aTip = " & PreparaStr("F") & ")"
                            strFiltro = strFilMes & " AND " & strFilTip
                            Try
                                ' Tax is added up only for type 'F' documents.
                                decIva = datMov2.Compute("SUM(aIva)", strFiltro)
                            Catch ex As Exception
                                decIva = 0
                            End Try
                            dr1("aIva") = decIva

                            ' Example: aSub 1000.00 plus aIva 160.00 gives aTot 1160.00.
                            dr1("aTot") = dr1("aSub") + dr1("aIva")

                        Catch ex As Exception
                        End Try

                    Next

                    PBar1.Visible = False                       ' Desactivar control de avance

                End If

                ' Muestra Reportes
                Cursor.Current = Cursors.WaitCursor
                strMsg = "Reporte especial Sierra"
                Select Case cmbMes.SelectedIndex
                Case 0 : strMes = "Enero"
                Case 1 : strMes = "Febrero"
                Case 2 : strMes = "Marzo"
                Case 3 : strMes = "Abril"
                Case 4 : strMes = "Mayo"
                Case 5 : strMes = "Junio"
                Case 6 : strMes = "Julio"
                Case 7 : strMes = "Agosto"
                Case 8 : strMes = "Septiembre"
                Case 9 : strMes = "Octubre"
                Case 10 : strMes = "Noviembre"
                Case 11 : strMes = "Diciembre"
                End Select
                modFiltros = "Facturación a " & strMes & " del " & modAno

                ' Only rows marked "1" stay visible, so row 0 and the months after the chosen one
                ' are left out of the report.
                strFilSta = "(aSta = " & PreparaStr("1") & ")"
                davCdxSie.RowFilter = strFilSta

                modDataView = davCdxSie
                ' modRep is 68 while the dialog is open and is set back to 31 after it closes.
                modRep = 68
                Dim NewMDI As New frmFac_ImpReportes                      ' Pantalla para filtros
                NewMDI.ShowDialog()
                NewMDI.Dispose()
                modRep = 31
                Cursor.Current = Cursors.Default

        End Select

    End Sub

End Class
