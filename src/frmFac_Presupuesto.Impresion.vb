Partial Public Class frmFac_Presupuesto

    ''' <summary>Imprime el presupuesto grabado con el reporte 24, como frmFac_ConsultarPresupuestos.</summary>
    Private Sub btnImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimir.Click
        Cursor.Current = Cursors.WaitCursor
        Dim datCdx As DataTable = Nothing
        Try
            ' modClave is set by Proceso_grabar, and printing is enabled only after a save, so
            ' this reads the lines just saved.
            datCdx = Cat_Tabla(modstrcnnBDOpe, "SELECT * FROM vwMpr WHERE aCve = @p0 ORDER BY aCon", modClave)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ' vwMpr trae pesos; en dólares se convierten como en la consulta.
        If radD.Checked Then
            For Each drCdx As DataRow In datCdx.Rows
                For Each strCol As String In New String() {"aUni", "aExt", "aIva"}
                    ' Uses the rate in txtTca at print time. Example: aUni 200 at 20.0000 becomes
                    ' 10. Null amounts stay null, and no other column is converted.
                    If Not IsDBNull(drCdx(strCol)) Then drCdx(strCol) = CDec(drCdx(strCol)) / CDec(txtTca.Text)
                Next
            Next
        End If
        modMoneda = If(radP.Checked, "PESOS", "DOLARES")
        ' decTotTot is already in the capture currency, so the amount in words uses it without
        ' conversion.
        Dim claImpTxt As New claseImporteAtexto With {.Clase_DblImporte = decTotTot, .Clase_StrMoneda = If(radP.Checked, "P", "D")}
        claImpTxt.Clase_ConvierteImporteAtexto()
        modImptxt = claImpTxt.Clase_StrImporte
        modDecIva = decTotIva
        modStaRei = "R"
        modRep = 24
        modDataView = datCdx.DefaultView
        modFacturar = "FACTURAR"
        modMsgTra = ""
        ' Nothing is marked as paid in advance, so the balance is the full total. This matches
        ' OpePre_Ant 0 at save.
        mdecAnt = 0
        mdecSal = decTotTot
        modDecPorIva = decPiv
        Dim frmFrm As New frmFac_ImpReportes
        frmFrm.ShowDialog()
        frmFrm.Dispose()
        Cursor.Current = Cursors.Default
        strTipo = "R"
        ' Characters 5 to 10 of the key are the folio, e.g. folio 123 gives "000123". The date and
        ' the client code are joined with no separator.
        strActividad = "Reporte: Presupuesto   " & Mid(modClave, 5, 6) & ", " & dtpFec.Text & txtCli.Text & "  " & lblCli.Text.Trim
        Registra_seguridad()
    End Sub
End Class
