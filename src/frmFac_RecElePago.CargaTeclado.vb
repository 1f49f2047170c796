' Drives the keyboard-led capture of a payment receipt. The load handler works out the Program
' Files folder, document paths and connection strings for the two previous years' accounting and
' operations databases, then tests each one. It also checks the receivables setup, sizes the form
' and both grids, and shows the logo. The flag bLoad keeps the client TextChanged handler idle
' until loading ends. Entry then runs field by field: the client number is looked up once
' complete, and Enter or Down moves from operation number to amount, concept and invoice, where
' Proceso_Factura runs.
Partial Public Class frmFac_RecElePago
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    Private Sub frmFac_RecElePago_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        'Env.var OS version 
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' When the reported architecture is AMD64, the 32-bit Program Files folder is used instead
        ' of the default one.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        ChkMetodo2.Visible = False
        Call Carga_Combos()
        strCveBan = mCveBan
        Call Inicializar_campos()
        'Path 
        If modCnx = "0" Or modCnx = "2" Then
            ' Mid(CurDir, 1, 2) keeps the drive of the current directory, e.g. "D:" from
            ' "D:\Sierra"; connection mode "1" instead uses the c share on the SQL server machine,
            ' and both paths end in the working-year folder.
            strPathCfdCom = Mid(CurDir, 1, 2) & "\SierraDocs\FE\Spei\Cfd\" & modAno
            strPathPdf = Mid(CurDir, 1, 2) & "\SierraDocs\FE\Ventas\PdfRe\" & modAno & "\"
        ElseIf modCnx = "1" Then
            strPathCfdCom = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Spei\Cfd\" & modAno
            strPathPdf = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Ventas\PdfRe\" & modAno & "\"
        End If
        ' Set only after Inicializar_campos, so text changes made while initializing do not
        ' trigger the client lookup.
        bLoad = True
        mTipFacRep = "0"
        Call Conexion_a_Contabilidad()
        Call Conexion_a_Cxc()
        ' Receivables parameters are read only when the receivables connection reported status
        ' "1".
        If staCnxCxc = "1" Then
            Call Leer_ParametrosCxc()
        End If
        Leer_Parametros()

        lblNomMes.Text = modNomMes
        txtCli.Enabled = True


        ' intAno is reused: for working year N the catalogs end in N-1 and N-2, giving one
        ' connection string per prior year for each database.
        intAno = modAno - 1
        strBDCnt1 = "BDCnt_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDCnt1 = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & strBDCnt1 & ";POOLING=FALSE"
        intAno = modAno - 2
        strBDCnt2 = "BDCnt_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDCnt2 = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & strBDCnt2 & ";POOLING=FALSE"

        intAno = modAno - 1
        strBDOpeAnt = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDOpeAnt = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & strBDOpeAnt & ";POOLING=FALSE"
        intAno = modAno - 2
        strBDOpeAnt2 = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString
        strcnnBDOpeAnt2 = "Data Source=" & modSvrSql & ";User ID=sa" & ";Password=" & modPswSql & ";Initial Catalog=" & strBDOpeAnt2 & ";POOLING=FALSE"
        ' Each test returns an empty string on success, so any message marks that prior-year
        ' database as unavailable.
        If PruebaConexion_BDCntAnt1("", "", "") <> "" Then
            bolCnxBDCntAnt1 = False
        Else
            bolCnxBDCntAnt1 = True
        End If
        If PruebaConexion_BDCntAnt2("", "", "") <> "" Then
            bolCnxBDCntAnt2 = False
        Else
            bolCnxBDCntAnt2 = True
        End If
        If PruebaConexion_BDOpeAnt("", "", "") <> "" Then
            bolCnxBDOpeAnt = False
        Else
            bolCnxBDOpeAnt = True
        End If
        If PruebaConexion_BDOpeAnt2("", "", "") <> "" Then
            bolCnxBDOpeAnt2 = False
        Else
            bolCnxBDOpeAnt2 = True
        End If
        strcnnBDCnt = modstrcnnBDCnt
        strcnnBDCxc = modstrcnnBDCxc
        Rango_Fecha()
        ' Position 105 of modVecFac switches on the receivables balance calculation, which needs a
        ' payment type; without one the form closes before the resize and logo steps run.
        If Mid(modVecFac, 105, 1) = "1" Then
            If mCveTip = "" Then
                Beep()
                MessageBox.Show("Tiene activado calcular saldo de Cxc" & Chr(13) & "Asignar tipo de abono en datos generales", "No autorizado,", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
                Exit Sub
            End If
        End If
        Dim fResizeForm As New claseResizeForm()
        'Redimiona grid al tamaño de la página    
        fResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on whatever mGrd holds, so mGrd is set before each call.
        mGrd = grdCdx
        fResizeForm.ResizeGrid()
        mGrd = grdCdx2
        fResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim fLogoSierra As New claseLogoSierra
        fLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = fLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = fLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtCli.Focus()

    End Sub

    Private Sub txtCli_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCli.TextChanged
        If bLoad Then
            ' The lookup runs only when the text reaches MaxLength, which the zero padding on
            ' Enter or Down helps reach.
            If Len(txtCli.Text) = txtCli.MaxLength Then
                Call ActivarInactivar_campos(True)
                ' Stepping to index 1 and back to 0 makes the selection change fire even when
                ' index 0 was already chosen; each combo needs at least two items.
                cmbForPag.SelectedIndex = 1
                cmbForPag.SelectedIndex = 0
                cmbMon.SelectedIndex = 1
                cmbMon.SelectedIndex = 0
                strCveCli = txtCli.Text
                Call Leer_cli()
                If Not bolExisteCli Then
                    Beep()
                    ErrorProv.SetError(txtCli, "No existe el cliente.")
                    txtCli.Enabled = True
                    txtCli.Focus()
                Else
                    mCli = txtCli.Text
                    txtCli.Enabled = False
                    ErrorProv.SetError(txtCli, "")
                    ' The bank field opens only when staCnx is "1".
                    If staCnx = "1" Then
                        txtBan.Enabled = True
                    Else
                        txtBan.Enabled = False
                    End If
                    ' An empty strCtaComp skips the exchange rate field and goes to the operation
                    ' number.
                    If strCtaComp = "" Then
                        txtNumOpe.Focus()
                    Else
                        txtTca.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtCli_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCli.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Pads on the left with zeros to five characters, e.g. "42" becomes "00042".
            txtCli.Text = StrDup(5 - Len(txtCli.Text), "0") & txtCli.Text
        End If
    End Sub

    Private Sub txtCli_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCli.KeyPress
        ' Nada mas permite capturar numeros
        Select Case e.KeyChar
            ' Enter, Tab and Escape are swallowed here; their navigation is handled in the KeyDown
            ' handlers.
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' Digits and control keys such as Backspace pass through; every other character is
                ' discarded.
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtNumOpe_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumOpe.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            txtImp.Focus()
        End If
    End Sub

    Private Sub txtImp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtImp.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            ' A non-numeric amount beeps and keeps the focus on the field.
            If Not IsNumeric(txtImp.Text) Then
                Beep()
                Exit Sub
            End If
            ' Reformats with thousands separators and two decimals, e.g. "1234.5" becomes
            ' "1,234.50".
            txtImp.Text = Format(CDec(txtImp.Text), "#,##0.00").ToString
            txtFac.Enabled = True
            ' Only a payment form whose code starts with "03" enables the payment chain type.
            If Mid(cmbForPag.SelectedItem, 1, 2) = "03" Then
                cmbTipCadPag.Enabled = True
            End If
            txtCon.Focus()
        End If
    End Sub

    Private Sub txtImp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtImp.KeyPress
        ' Nada mas permite capturar numeros
        Select Case e.KeyChar
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' The point and minus sign are allowed in any position, so the amount is validated
                ' only when Enter or Down is pressed.
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "." Or e.KeyChar = "-" Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub

    Private Sub txtCon_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCon.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            txtFac.Focus()
        End If
    End Sub

    Private Sub txtCon_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCon.KeyPress
    End Sub

    Private Sub txtFac_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFac.KeyDown
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            ' Enter or Down on the invoice number hands processing to Proceso_Factura.
            Call Proceso_Factura()
        End If
    End Sub

    Private Sub txtFac_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFac.KeyPress
        ' Nada mas permite capturar numeros
        Select Case e.KeyChar
            Case ChrW(Keys.Enter), ChrW(Keys.Tab), ChrW(Keys.Escape)
                e.Handled = True
            Case Else
                ' Same digit-only filter as the client field.
                If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                Else
                    e.Handled = True
                End If
        End Select
    End Sub


End Class
