''' <summary>
''' Captura de presupuestos a clientes: encabezado en OpePre (OpePre_Sta "0" = cliente, OpePre_Sfa "1" =
''' pendiente de facturar) y renglones en OpeMpr, que leen frmFac_ConsultarPresupuestos y frmFac_Facturar
''' (por vwMpr). La clave es el año de la fecha y el folio OpeFol_FolPre a seis dígitos; los importes se
''' graban en pesos.
''' </summary>
Partial Public Class frmFac_Presupuesto
    ''' <summary>
    ''' The budget lines held in memory, in the capture currency. Its columns are added on load, and
    ''' nothing reaches OpeMpr until Proceso_grabar.
    ''' </summary>
    Friend tblCdx As New DataTable("tblCdx")
    ''' <summary>
    ''' decPiv is a percentage, e.g. 16 for 16%. The three totals are recalculated only by
    ''' Calcula_total.
    ''' </summary>
    Private decPiv, decTotSub, decTotIva, decTotTot As Decimal

    Private Sub frmFac_Presupuesto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tblCdx.Columns.Add("aIns", GetType(String))
        tblCdx.Columns.Add("aDes", GetType(String))
        tblCdx.Columns.Add("aCan", GetType(Decimal))
        tblCdx.Columns.Add("aUni", GetType(Decimal))
        tblCdx.Columns.Add("aExt", GetType(Decimal))
        grdCdx.DataSource = tblCdx
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        txtCli.Text = ""
        lblCli.Text = ""
        lblPre.Text = ""
        dtpFec.Value = Today.Date
        radP.Checked = True
        ' A rate below 1 is replaced by 1, so the field never starts at zero. Four decimals are
        ' shown, e.g. 17.5 becomes "17.5000".
        txtTca.Text = Format(If(modTca < 1, 1, modTca), "###0.0000")
        txtTabIva.Text = ""
        lblPiv.Text = ""
        decPiv = 0
        txtAge.Text = ""
        txtHoj.Text = ""
        txtOrd.Text = ""
        Inicializar_Insumo()
        ' Rows are cleared before Calcula_total so the total labels show zero.
        tblCdx.Rows.Clear()
        Calcula_total()
        ErrorProv.Clear()
        btnGrabar.Enabled = True
        ' Printing stays off until a new save sets modClave.
        btnImprimir.Enabled = False
        txtCli.Focus()
    End Sub

    Private Sub Inicializar_Insumo()
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        txtUni.Text = ""
    End Sub

    ''' <summary>
    ''' Returns the first row, or Nothing when there are no rows or the query fails (after showing
    ''' the message). Callers treat Nothing as "not found".
    ''' </summary>
    Private Function Leer_Registro(ByVal strSql As String, ByVal strCve As String) As DataRow
        Try
            Dim datTab As DataTable = Cat_Tabla(modstrcnnBDOpe, strSql, strCve)
            If datTab.Rows.Count > 0 Then Return datTab.Rows(0)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    Private Sub txtCli_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtCli.Text.Trim <> "" Then
            ' Pads the client code to five digits, e.g. "42" becomes "00042".
            txtCli.Text = StrDup(5 - Len(txtCli.Text.Trim), "0") & txtCli.Text.Trim
            Leer_Cli()
        End If
    End Sub

    Friend Sub Leer_Cli()
        Dim drCli As DataRow = Leer_Registro("SELECT OpeCli_Nom FROM OpeCli WHERE OpeCli_Cve = @p0", txtCli.Text)
        ' An empty lblCli is the "client not found" flag that Proceso_grabar checks.
        lblCli.Text = If(drCli Is Nothing, "", drCli(0).ToString.Trim)
        ErrorProv.SetError(txtCli, If(drCli Is Nothing, "No existe el cliente", ""))
        If drCli IsNot Nothing Then txtTabIva.Focus()
    End Sub

    Private Sub txtTabIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTabIva.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtTabIva.Text.Trim <> "" Then Leer_Iva()
    End Sub

    Friend Sub Leer_Iva()
        ' La tasa es la columna 1 de OpeIva, como la leen Facturar y la consulta de presupuestos.
        Dim drIva As DataRow = Leer_Registro("SELECT * FROM OpeIva WHERE OpeIva_Clave = @p0", txtTabIva.Text)
        ' A null rate counts as 0. A missing table leaves lblPiv empty, which blocks the save.
        ' Totals are recalculated because the VAT changes.
        decPiv = If(drIva Is Nothing OrElse IsDBNull(drIva(1)), 0, CDec(drIva(1)))
        lblPiv.Text = If(drIva Is Nothing, "", Format(decPiv, "##0.00") & " %")
        ErrorProv.SetError(txtTabIva, If(drIva Is Nothing, "No existe la tabla de iva", ""))
        Calcula_total()
        If drIva IsNot Nothing Then txtIns.Focus()
    End Sub

    Private Sub txtAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAge.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtAge.Text.Trim <> "" Then
            ' Pads the agent code to four digits, e.g. "7" becomes "0007". No lookup is made.
            txtAge.Text = StrDup(4 - Len(txtAge.Text.Trim), "0") & txtAge.Text.Trim
        End If
    End Sub

    Private Sub txtIns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIns.KeyDown
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso txtIns.Text.Trim <> "" Then
            Dim drIns As DataRow = Leer_Registro("SELECT OpeIns_Des, OpeIns_Pve FROM OpeIns WHERE OpeIns_Cve = @p0", txtIns.Text)
            lblIns.Text = If(drIns Is Nothing, "", drIns(0).ToString.Trim)
            ErrorProv.SetError(txtIns, If(drIns Is Nothing, "No existe el insumo", ""))
            If drIns Is Nothing Then Exit Sub
            ' El precio de lista está en pesos; en dólares se divide entre el tipo de cambio.
            Dim decUni As Decimal = If(IsDBNull(drIns(1)), 0, CDec(drIns(1)))
            If radD.Checked AndAlso Tipo_Cambio() > 0 Then decUni = decUni / Tipo_Cambio()
            ' The price is rounded to two decimals, e.g. 350 at 17.5000 shows 20.00, and
            ' Agregar_Renglon stores this rounded value. Rows already added are not converted
            ' again if the currency option changes.
            txtUni.Text = Format(decUni, "###0.00")
            txtCan.Text = "1"
            txtCan.Focus()
        End If
    End Sub

    Private Function Tipo_Cambio() As Decimal
        Return If(IsNumeric(txtTca.Text), CDec(txtTca.Text), 0)
    End Function

    Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
        Agregar_Renglon()
    End Sub

    Friend Sub Agregar_Renglon()
        If lblIns.Text = "" Then ErrorProv.SetError(txtIns, "No existe el insumo") : Exit Sub
        If Not IsNumeric(txtCan.Text) OrElse CDec(txtCan.Text) <= 0 Then ErrorProv.SetError(txtCan, "Sólo números mayores a cero") : Exit Sub
        ' A zero price is accepted; only a negative or non-numeric price is rejected.
        If Not IsNumeric(txtUni.Text) OrElse CDec(txtUni.Text) < 0 Then ErrorProv.SetError(txtUni, "Sólo números") : Exit Sub
        ErrorProv.SetError(txtCan, "")
        ErrorProv.SetError(txtUni, "")
        ' The extension is rounded to cents per line, e.g. 3 × 12.333 = 36.999 gives 37.00.
        ' Calcula_total adds these rounded values.
        tblCdx.Rows.Add(txtIns.Text.Trim, lblIns.Text, CDec(txtCan.Text), CDec(txtUni.Text), Math.Round(CDec(txtCan.Text) * CDec(txtUni.Text), 2))
        Calcula_total()
        Inicializar_Insumo()
        txtIns.Focus()
    End Sub

    Private Sub grdCdx_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdCdx.KeyDown
        ' Deletion is allowed only while the budget is unsaved. It uses the current grid row's
        ' index into tblCdx.
        If e.KeyCode = Keys.Delete AndAlso grdCdx.CurrentRow IsNot Nothing AndAlso btnGrabar.Enabled Then
            tblCdx.Rows.RemoveAt(grdCdx.CurrentRow.Index)
            Calcula_total()
            ' Marked as handled so the grid does not process the Delete key again.
            e.Handled = True
        End If
    End Sub

    Private Sub Calcula_total()
        decTotSub = 0
        For Each drCdx As DataRow In tblCdx.Rows
            decTotSub += CDec(drCdx("aExt"))
        Next
        ' VAT is rounded once on the subtotal, e.g. 1,234.56 at 16% gives 197.5296, which becomes
        ' 197.53, for a total of 1,432.09.
        decTotIva = Math.Round(decTotSub * decPiv / 100, 2)
        decTotTot = decTotSub + decTotIva
        lblSub.Text = Format(decTotSub, "#,##0.00")
        lblIva.Text = Format(decTotIva, "#,##0.00")
        lblTot.Text = Format(decTotTot, "#,##0.00")
    End Sub

    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        Proceso_cancelar()
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Proceso_grabar()
    End Sub

    Friend Sub Proceso_grabar()
        ' Checks run in order: required fields, client, VAT table, rate, then at least one line.
        ' The first failure stops the save.
        If Not Cat_Requeridos(ErrorProv, txtCli, txtTabIva, txtTca) Then Exit Sub
        If lblCli.Text = "" Then ErrorProv.SetError(txtCli, "No existe el cliente") : Exit Sub
        If lblPiv.Text = "" Then ErrorProv.SetError(txtTabIva, "No existe la tabla de iva") : Exit Sub
        If Tipo_Cambio() <= 0 Then ErrorProv.SetError(txtTca, "Sólo números mayores a cero") : Exit Sub
        If tblCdx.Rows.Count = 0 Then ErrorProv.SetError(grdCdx, "Agregue al menos un insumo") : Exit Sub
        ErrorProv.Clear()

        ' The folio is used up before any insert, so a failed header insert leaves a gap in the
        ' numbering.
        Dim intPre As Integer = Siguiente_Folio()
        If intPre = 0 Then Exit Sub
        ' The key is the four-digit year of the capture date followed by the folio padded to six
        ' digits, e.g. folio 57 gives the year followed by "000057".
        Dim strClave As String = dtpFec.Value.Year.ToString("0000") & intPre.ToString("000000")
        ' En dólares se captura en dólares y se graba en pesos.
        Dim decFac As Decimal = If(radD.Checked, Tipo_Cambio(), 1)
        ' OpePre_Mon stores "0" for pesos and "1" for dollars. The rate is stored even in pesos.
        ' Header VAT is the VAT rounded in the capture currency, then converted.
        If Not Cat_Ejecutar(modstrcnnBDOpe, "INSERT INTO OpePre (OpePre_Cve, OpePre_Num, OpePre_Fec, OpePre_Tca, OpePre_Piv, OpePre_Iva, OpePre_Mon, OpePre_Tiv, " &
                            "OpePre_Sta, OpePre_Hoj, OpePre_Ord, OpePre_Age, OpePre_Cc, OpePre_Sfa, OpePre_Ant) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)",
                            strClave, txtCli.Text, dtpFec.Value.Date, Tipo_Cambio(), decPiv, decTotIva * decFac, If(radP.Checked, "0", "1"), txtTabIva.Text,
                            "0", txtHoj.Text, txtOrd.Text, txtAge.Text, "0", "1", 0D) Then Exit Sub
        For Each drCdx As DataRow In tblCdx.Rows
            ' Line VAT is converted first and then rounded per line, e.g. extension 100 at rate 20
            ' and 16% gives 2000 × 0.16 = 320.00. The sum of line VATs can differ by cents from
            ' the header VAT.
            Cat_Ejecutar(modstrcnnBDOpe, "INSERT INTO OpeMpr (OpeMpr_Cve, OpeMpr_Ins, OpeMpr_Can, OpeMpr_Uni, OpeMpr_Iva, OpeMpr_Sur, OpeMpr_Txt) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                         strClave, drCdx("aIns"), drCdx("aCan"), CDec(drCdx("aUni")) * decFac, Math.Round(CDec(drCdx("aExt")) * decFac * decPiv / 100, 2), 0D, drCdx("aDes"))
        Next
        ' modClave tells btnImprimir_Click which budget to print.
        modClave = strClave
        lblPre.Text = intPre.ToString("000000")
        strTipo = "A"
        strActividad = "Alta: Presupuesto " & lblPre.Text & ", " & dtpFec.Value.ToShortDateString & ", " & txtCli.Text & " " & lblCli.Text & ", " & Format(decTotTot, "#,##0.00")
        Registra_seguridad()
        Beep()
        ' Turning off save stops the same lines from being saved again under a new folio. btnNuevo
        ' resets the form.
        btnGrabar.Enabled = False
        btnImprimir.Enabled = True
    End Sub

    ''' <summary>Toma el siguiente folio de presupuesto de OpeFol "0001"; 0 si no se pudo.</summary>
    Private Function Siguiente_Folio() As Integer
        Dim drFol As DataRow = Leer_Registro("SELECT OpeFol_FolPre FROM OpeFol WHERE OpeFol_Cve = @p0", "0001")
        If drFol Is Nothing Then
            MessageBox.Show("No existen los folios (OpeFol 0001)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return 0
        End If
        ' A null folio counts as 0, so numbering starts at 1.
        Dim intPre As Integer = If(IsDBNull(drFol(0)), 0, CInt(drFol(0))) + 1
        ' If the update fails, 0 is returned and Proceso_grabar saves nothing.
        If Not Cat_Ejecutar(modstrcnnBDOpe, "UPDATE OpeFol SET OpeFol_FolPre = @p0 WHERE OpeFol_Cve = @p1", intPre, "0001") Then Return 0
        Return intPre
    End Function
End Class
