''' <summary>
''' Lets the cashier split a sale total (mdecFpVta) across the payment methods listed by the vwCbc
''' view, showing sale, paid and balance labels. Load sets the labels and binds the view's rows to
''' the grid. Clicking a row copies its key, description and amount into the editing fields, and
''' Enter, Down or the exact-payment button writes an amount back into that row's aImp. Each write
''' re-sums every row into mdecFpPag and mdecFpSal, and the form closes once the balance reaches
''' zero or below. Key "201" amounts are typed in foreign currency and stored converted by the rate
''' modTca.
''' </summary>
Public Class frmFac_ConPag

#Region "Declaraciones"
    Private claExhibeLogo As New claseExhibeLogo
    'Conexiones ADO
    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cnnBDOpeFp As New SqlClient.SqlConnection

    Private dapGpo As New SqlClient.SqlDataAdapter
    Private dasGpo As New DataSet
    Private cmdGpo As New SqlClient.SqlCommand
    Private strGpo As String
    Private davGpo As New DataView
    Private datGpo As New DataTable

    Private davCdxFp As New DataView
    Private dapCdxFp As New SqlClient.SqlDataAdapter
    Private dasCdxFp As New DataSet
    Private datCdxFp As New DataTable
    Private strCdxFp As String
    Private cmdCdxFp As New SqlClient.SqlCommand
    Private darCdxFp As SqlClient.SqlDataReader
    Private claRegSeg As New claseRegistraSeguridad
    Private strFiltro As String
    Private strFilNombre As String
    Private strCveFp As String
    Private strDesFp As String
    Private decImpFp As Decimal
    Private intI As Integer

#End Region

    ''' <summary>
    ''' Runs Inicializar_FormasPago before Exhibe_grid, so the labels show the whole sale as the
    ''' pending balance before any row is bound.
    ''' </summary>
    Private Sub frmFac_ConPag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo  'Exhibe logotipo
        modClaveGpo = ""
        Inicializar_FormasPago()

        Exhibe_grid()
        Tool_tips()
        modStrSort = ""                       ' Ordenamiento inicial
        txtFpImp.Focus()
        If modStaRep = 1 Then
        End If
        Me.txtFpImp.Focus()

        ' The form is resized first, then mGrd is set to the grid just before ResizeGrid, which
        ' takes no argument.
        Dim FrmResize As New claseResizeForm
        FrmResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdCdxFp
        FrmResize.ResizeGrid()
        Me.CenterToScreen()

        ' Logo
        Dim xLogo As New claseLogoSierra
        xLogo.clase_ExhibeLogo()
        ' A failure loading this logo or icon is ignored, leaving the image set earlier in Load
        ' and the form's existing icon in place.
        Try
            Me.PicLogo.Image = xLogo.clase_picLogo1c
        Catch xExc As Exception
        End Try
        ' Icon
        Try
            Me.Icon = xLogo.clase_icon 'Icono de la forma
        Catch xExc As Exception
        End Try
    End Sub


    Private Sub txtFpImp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFpImp.KeyDown
        ' Text that does not convert, including an empty box, records 0 for the row. For key 201
        ' the typed figure is foreign currency: with modTca 20, typing 50 stores 1000.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            Try
                Me.decImpFp = CDec(Me.txtFpImp.Text)
            Catch ex As Exception
                Me.decImpFp = 0
            End Try
            If strCveFp = "201" Then
                decImpFp = Me.decImpFp * modTca
            End If
            Me.lblFtImp.Text = "Importe"

            Registra_EnGrid()
            ' mdecFpSal is recomputed by Calcula_total inside Registra_EnGrid, so an overpayment
            ' also closes the form.
            If mdecFpSal <= 0 Then Me.Close()
        End If

    End Sub

    Private Sub txtFpImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFpImp.KeyPress
        ' Enter, Tab and Escape are swallowed here so they add no character; Enter is acted on in
        ' KeyDown instead.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
            Exit Sub
        End If
        ' se aceptan nùmeros, tecla retroceso y .(punto)
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = Chr(46) _
            Or e.KeyChar = Chr(45) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub btnPagoExacto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagoExacto.Click
        Try
            ' Adds the remaining balance to what the current row already holds, so the row covers
            ' exactly the rest. With balance 300.00 and a row amount of 100, the row becomes 400
            ' and the balance drops to 0, closing the form.
            Me.decImpFp = CDec(Me.lblFpSal.Text) + CDec(Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aImp"))
        Catch ex As Exception
            decImpFp = 0
        End Try
        Registra_EnGrid()
        If mdecFpSal <= 0 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Stores decImpFp as formatted text in the current row, and Calcula_total later reads it back
    ''' through CDec. An error writing the row is shown, but totals are still recomputed.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Try
            Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aImp") = Format(decImpFp, "#,##0.00")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        Calcula_total()

        ' Only the labels and text box are cleared; strCveFp keeps the last key until another row
        ' is clicked.
        Inicializar_Registro()

    End Sub

    ''' <summary>
    ''' Handles both single and double clicks, and does nothing when the grid has no rows.
    ''' </summary>
    Private Sub grdCdxFp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdxFp.Click, grdCdxFp.DoubleClick
        Dim i As Integer = Me.grdCdxFp.CurrentRowIndex
        grdCdxFp.CurrentRowIndex = i
        If Me.davCdxFp.Count > 0 Then
            Me.strCveFp = Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aCve").ToString.Trim
            Me.lblFpCve.Text = Me.strCveFp
            Me.lblFpDes.Text = Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aDes").ToString.Trim
            Me.decImpFp = CDec(Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aImp"))

            ' A zero rate is replaced by 1 so the division below cannot fail.
            If modTca = 0 Then
                modTca = 1
            End If
            If strCveFp = "201" Then
                Me.lblFtImp.Text = "TC " + Format(modTca, "###0.0000")
                ' Shows the stored local amount back in foreign currency: 1000 with rate 20
                ' displays as 50.00.
                Me.txtFpImp.Text = Format(decImpFp / modTca, "##0.00")
            Else
                Me.lblFtImp.Text = "Importe"
                Me.txtFpImp.Text = Format(decImpFp, "##0.00")
            End If
            Me.grdCdxFp.Select(Me.grdCdxFp.CurrentRowIndex)
            Me.txtFpImp.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Sums aImp over every grid row into mdecFpPag, then sets the balance to sale minus paid.
    ''' Example: a sale of 500 with rows of 200 and 350 gives paid 550 and balance -50.
    ''' </summary>
    Private Sub Calcula_total()
        mdecFpPag = 0
        'Abre conexión
        cnnBDOpeFp.ConnectionString = modstrcnnBDOpe
        cnnBDOpeFp.Open()

        Dim intRow As Integer = Me.grdCdxFp.CurrentRowIndex
        Dim strCve As String = Me.strCveFp
        For intI = 0 To davCdxFp.Count - 1
            Me.grdCdxFp.CurrentRowIndex = intI
            ' This loop moves the grid's current row and strCveFp through every row, and both
            ' are restored after it, so the next Enter still applies to the row the cashier chose.
            Me.strCveFp = Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aCve")
            Me.strDesFp = Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aDes")

            Me.decImpFp = CDec(Me.davCdxFp.Item(Me.grdCdxFp.CurrentRowIndex).Item("aImp"))
            mdecFpPag += decImpFp
        Next
        ' When no row was current the saved index is -1, so the grid stays on the last row the
        ' loop visited.
        If intRow >= 0 Then Me.grdCdxFp.CurrentRowIndex = intRow
        Me.strCveFp = strCve

        mdecFpSal = mdecFpVta - mdecFpPag

        Me.lblFpVta.Text = Format(mdecFpVta, "#,##0.00").ToString
        Me.lblFpPag.Text = Format(mdecFpPag, "#,##0.00").ToString
        Me.lblFpSal.Text = Format(mdecFpSal, "#,##0.00").ToString
        cnnBDOpeFp.Close()
        cnnBDOpeFp.Dispose()
        txtFpImp.Focus()
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(Me.grdCdxFp, "Click en registro para modificar")
    End Sub

    ''' <summary>
    ''' Loads every row of vwCbc into table "grdCdxFp" and binds its default view, so edits to aImp
    ''' go straight into that table. Any load error is shown, and the connection is closed in every
    ''' case.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            'Abre conexión
            cnnBDOpeFp.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFp.Open()
            Me.strCdxFp = "SELECT * FROM vwCbc "
            Me.dapCdxFp.SelectCommand = New SqlClient.SqlCommand(strCdxFp, cnnBDOpeFp)
            Me.dasCdxFp = New DataSet
            Me.dapCdxFp.Fill(dasCdxFp, "grdCdxFp")

            Me.datCdxFp = dasCdxFp.Tables("grdCdxFp")

            If Me.dasCdxFp IsNot Nothing Then
                Me.davCdxFp = New DataView
                Me.davCdxFp = dasCdxFp.Tables("grdCdxFp").DefaultView
                Me.grdCdxFp.DataSource = Me.davCdxFp
                ' Selects the first row only when the binding produced a current row.
                If Me.grdCdxFp.CurrentRowIndex <> -1 Then
                    Me.grdCdxFp.CurrentRowIndex = 0
                    Me.grdCdxFp.Select(0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapCdxFp.Dispose()
            Me.dasCdxFp.Dispose()
            cnnBDOpeFp.Close()
            cnnBDOpeFp.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Resets the display to the default cash key 101 with nothing paid, so the balance label
    ''' equals the sale total. Amounts already in the grid are not cleared here.
    ''' </summary>
    Private Sub Inicializar_FormasPago()
        Me.lblFpCve.Text = "101"
        Me.lblFpDes.Text = "EFECTIVO"
        Me.txtFpImp.Text = ""
        Me.lblFpVta.Text = Format(mdecFpVta, " #,##0.00")
        Me.lblFpPag.Text = Format(0, " #,##0.00")
        Me.lblFpSal.Text = Format(mdecFpVta, " #,##0.00")
        mdecFpImp = 0
    End Sub


    Private Sub Inicializar_Registro()
        Me.lblFpCve.Text = ""
        Me.lblFpDes.Text = ""
        Me.txtFpImp.Text = ""
    End Sub


    ''' <summary>
    ''' Builds a SQL literal: blank text gives NULL; otherwise single quotes are doubled and the
    ''' trimmed value is quoted, so it's becomes 'it''s'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' The new button resets only the labels; amounts already in the grid remain.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_FormasPago()
        Cursor.Current = Cursors.Default
    End Sub
End Class
