Imports System.Data.SqlClient

''' <summary>
''' Cost of sales for a month or a year: inventory at start plus purchases less inventory at end
''' (typed, they come from the inventory count), against the invoiced sales and invoiced cost of
''' the period (vwMov lines of invoices, aTip "F"). Imprimir passes them to cyrCtoVtaMes (mCtoVta
''' "1") or cyrCtoVenAnualGpo (mCtoVta "2") through modRep 80.
''' </summary>
Public Class frmFac_ConsultarCostoVenta

    Private Sub frmFac_ConsultarCostoVenta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFecha.Value = Today
        Lee_ventas()
    End Sub

    Private Sub Periodo_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbMes.CheckedChanged, dtpFecha.ValueChanged
        If IsHandleCreated Then Lee_ventas()
    End Sub

    Private Sub Importe_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInvIni.TextChanged, txtCom.TextChanged, txtInvFin.TextChanged
        Calcula()
    End Sub

    Private Sub frmFac_ConsultarCostoVenta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>Reads the invoiced sales (aExt) and their cost (aExc) of the period.</summary>
    Friend Sub Lee_ventas()
        Dim datIni As Date = New Date(dtpFecha.Value.Year, IIf(rbMes.Checked, dtpFecha.Value.Month, 1), 1)
        Dim datFin As Date = IIf(rbMes.Checked, datIni.AddMonths(1), datIni.AddYears(1))
        mdecFac = 0
        mdecCtoFac = 0
        Try
            Using cnnBDOpe As New SqlConnection(modstrcnnBDOpe)
                Dim cmdSum As New SqlCommand("SELECT SUM(aExt), SUM(aExc) FROM vwMov WHERE aTip = @Tip AND aFec >= @Ini AND aFec < @Fin", cnnBDOpe)
                cmdSum.Parameters.AddWithValue("@Tip", "F")
                cmdSum.Parameters.AddWithValue("@Ini", datIni)
                cmdSum.Parameters.AddWithValue("@Fin", datFin)
                cnnBDOpe.Open()
                Using darSum As SqlDataReader = cmdSum.ExecuteReader
                    If darSum.Read Then
                        If Not darSum.IsDBNull(0) Then mdecFac = darSum.GetDecimal(0)
                        If Not darSum.IsDBNull(1) Then mdecCtoFac = darSum.GetDecimal(1)
                    End If
                End Using
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        modFiltros = IIf(rbMes.Checked, "Mes: " & Format(datIni, "MM/yyyy"), "Año: " & datIni.Year)
        Calcula()
    End Sub

    Friend Sub Calcula()
        mdecInvIni = Importe(txtInvIni)
        mdecCom = Importe(txtCom)
        mdecInvFin = Importe(txtInvFin)
        mdecCto = mdecInvIni + mdecCom - mdecInvFin
        mstrPor = Porcentaje(mdecCto)
        mstrPorFac = Porcentaje(mdecCtoFac)
        lblCto.Text = Format(mdecCto, "#,##0.00") & "   " & mstrPor
        lblFac.Text = Format(mdecFac, "#,##0.00")
        lblCtoFac.Text = Format(mdecCtoFac, "#,##0.00") & "   " & mstrPorFac
    End Sub

    Private Function Importe(ByVal txtImp As TextBox) As Decimal
        Dim decImp As Decimal
        Decimal.TryParse(txtImp.Text, decImp)
        Return decImp
    End Function

    ''' <summary>The cost as a share of the invoiced sales, "0.00 %" with no sales.</summary>
    Private Function Porcentaje(ByVal decCto As Decimal) As String
        If mdecFac = 0 Then Return "0.00 %"
        Return Format(decCto / mdecFac * 100, "0.00") & " %"
    End Function

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            modRep = 80
            mCtoVta = IIf(rbMes.Checked, "1", "2")
            mMsgVta = lblTitFac.Text
            mMsgCtoVtaFac = lblTitCtoFac.Text
            frmFac_ConsultaCatalogo.Imprime_reporte("Costo de ventas. " & modFiltros)
        Catch ex As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub
End Class
