' Loads the invoice form and keeps the grids and the invoice panel in step with the filters and
' the chosen row. On load it fills combos and fields, shows toolbar buttons and labels according
' to flag characters in modVecFac, checks whether the month is audited, and builds connection
' strings for the two previous years' databases. bLoad holds back the TextChanged refreshes while
' fields are being filled. Viewing a prior-year invoice moves modAno and the connection to the
' previous year and sets bolFacAnoAnt; a grid click or closing the form puts the saved year back.
Imports System.Environment
Partial Public Class frmFac_ManCancFac
    Inherits System.Windows.Forms.Form


    Private Sub frmFac_ManCancFac_Load(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        '//Obtiene el valor del Program Files
        strPF = environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveAlm = ""
        modClaveIva = ""
        modClavePrv = ""
        modClaveIns = ""

        lblNomMes.Text = modNomMes

        Msg_Error()
        Cargar_Combos()
        Carga_controles()
        Autoriza_Opciones()

        ' While bLoad is True the TextChanged handlers skip Procesa_grid and Exhibe_Factura, so
        ' filling the fields does not refresh repeatedly; it is cleared after the first full
        ' refresh below.
        bLoad = True
        Inicializar_Campos()
        Exhibe_Docs()

        '//Si la factura no tiene subtotal, lo calcula
        If Mid(modVecFac, 24, 1) = "1" Then
            ' Mid is 1-based, so this tests character 24 of modVecFac; when it is "1" the subtotal
            ' is computed here and the Calcular button is disabled.
            Cursor.Current = Cursors.WaitCursor
            Carga_Subtotal()
            CalcularToolStripButton1.Enabled = False
            Cursor.Current = Cursors.Default
        End If
        Procesa_grid()
        Exhibe_Factura()
        ' Printing is enabled only when davDoc holds at least one row.
        If davDoc.Count > 0 Then
            ImprimirToolStripButton.Enabled = True
        Else
            ImprimirToolStripButton.Enabled = False
        End If
        bLoad = False

        '// Si está habilitada la facturación electrónica
        If Mid(modVecFac, 56, 1) = "1" Or Mid(modVecFac, 86, 1) = "1" Then
            ' Character 56 or 86 set shows the electronic-invoice picture and turns off sorting of
            ' grdCdx; with neither set, character 69 decides whether to warn.
            PicFacEle.Visible = True
            grdCdx.AllowSorting = False
        Else
            PicFacEle.Visible = False
            If Mid(modVecFac, 69, 1) = "1" Then
                Beep()
                MessageBox.Show("No tiene habilitado Facturación Electrónica.", "Verifique si es correcto...", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End If
        End If
        '// Si está habilitado el uso de DEMO 
        If Mid(modVecFac, 64, 1) = "1" Then
            ' This reads mStaFac before it is reassigned from character 74 further down.
            If mStaFac = 0 Then
                lblDemo.Visible = True
            Else
                lblDemo.Visible = False
            End If
        Else
            lblDemo.Visible = False
        End If
        ' When mNotVta is 1 the form becomes a query screen: actions are hidden and cmbTipo is
        ' fixed at index 1.
        If mNotVta = 1 Then
            InsertarToolStripButton.Visible = True
            ImprimirToolStripButton.Visible = False
            ImprimirToolStripButton.Visible = False
            CalcularToolStripButton1.Visible = False
            ConsultarPdfStripButton3.Visible = False
            CancelarFacturaToolStripButton1.Visible = False
            InternetToolStripButton1.Visible = False
            cmbTipo.SelectedIndex = 1
            cmbTipo.Enabled = False
            Text = "Sistema de Facturación - Consultar Notas de Venta"
        End If

        '// Conexiones a Contabilidad
        Conexion_a_Contabilidad()
        modStaCnx = staCnx

        If modIntCnx = 1 Then
            ' modVecAud has one character per month, indexed by the numeric value of modMesOpe;
            ' for month "3" character 3 is tested. Close does not end this handler, so the steps
            ' below still run.
            If Mid(modVecAud, Val(modMesOpe), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString & " está auditado." & Chr(13) & _
                                "Si hay conexión a la Base de Datos, " & Chr(13) & _
                                "pero no se permite registrar documentos porque" & Chr(13) & _
                                "el mes contable está auditado.", _
                                "Movimiento no autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End If
        End If

        '//BDOpe Año Anterior 
        modAnoAct = modAno

        bolFacAnoAnt = False

        '//Consultar Timbres
        If Mid(modVecFac, 74, 1) = "1" Then
            ' Character 74 set gives mStaFac 0, otherwise 1.
            mStaFac = 0
        Else
            mStaFac = 1
        End If

        cmbTipRel.SelectedIndex = 1
        txtFacCxc.Text = ""

        intAno = modAno - 1
        ' For a current year N this names BDOpe_<modClaveLicencia>_<N-1>; the next block does the
        ' same for N-2.
        strBDOpeAnt = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString

        strcnnBDOpeAnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=" & strBDOpeAnt & ";POOLING=FALSE"

        intAno = modAno - 2
        strBDOpeAnt2 = "BDOpe_" & modClaveLicencia & "_" & intAno.ToString

        strcnnBDOpeAnt2 = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & _
            modPswSql & ";Initial Catalog=" & strBDOpeAnt2 & ";POOLING=FALSE"

        '//Prueba de la Conexión para BDRFC Año anterior
        If PruebaConexion_BDRfcAnt("", "", "") <> "" Then
            ' A non-empty return from the test counts as a failed connection, so the flag is True
            ' only on an empty result.
            bolCnxBDOpeAnt = False
        Else
            bolCnxBDOpeAnt = True
        End If

        If PruebaConexion_BDRfcAnt2("", "", "") <> "" Then
            bolCnxBDOpeAnt2 = False
        Else
            bolCnxBDOpeAnt2 = True
        End If

        Dim ClaseGrid As New claseResizeForm
        ClaseGrid.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the grid held in mGrd, so mGrd must be assigned before each call.
        mGrd = grdDoc
        ClaseGrid.ResizeGrid()
        mGrd = grdCdx
        ClaseGrid.ResizeGrid()

        Me.CenterToScreen()

        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()
        ' Errors are swallowed so a missing logo or icon does not stop loading; this image
        ' replaces the one set at the start.
        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception
        End Try

        txtNombre.Focus()

    End Sub

    Private Sub frmFac_ManCancFac_Closed(ByVal sender As Object, _
                       ByVal e As System.EventArgs) _
                       Handles Me.Closed
        ' Restores the current year, its connection and its parameters if a prior-year invoice was
        ' left on display.
        If bolFacAnoAnt = True Then
            modAno = modAnoAct
            Asignar_ConexionAno()
            Leer_Parametros()
            bolFacAnoAnt = False
        End If
    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles txtNombre.TextChanged
        ' After loading, each edit of a filter refreshes the list and the displayed invoice.
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub txtFactura_TextChanged(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles txtFactura.TextChanged
        If bLoad = False Then
            Procesa_grid()
            Exhibe_Factura()
        End If
    End Sub

    Private Sub ConsultarFacturasAñoAnteriorToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                                    ByVal e As System.EventArgs) _
                                                                    Handles ConsultarFacturasAñoAnteriorToolStripMenuItem.Click
        ' The current year is saved and modAno moves back one year before the dialog opens, so the
        ' dialog works on the previous year's connection.
        modAnoAct = modAno
        modAnoAnt = (CInt(modAno) - 1).ToString
        modAno = modAnoAnt
        Asignar_ConexionAno()

        Dim frm As New frmFac_ReimprimeFactura
        frm.ShowDialog()

        modAno = modAnoAct
        ' An empty modClave means nothing was chosen, so everything is restored; otherwise
        ' characters 7 to 14 are shown and bolFacAnoAnt is set. In that branch modAno is already
        ' back to the current year, but the connection is not reassigned until a grid click or
        ' closing the form.
        If modClave = "" Then
            bolFacAnoAnt = False
            modAno = modAnoAct
            Asignar_ConexionAno()
            Leer_Parametros()
            lblFacAnoAnt.Focus()
        Else
            lblFacAnoAnt.Text = Mid(modClave, 7, 8)
            bolFacAnoAnt = True
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
        End If

    End Sub


    Private Sub grdDoc_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles grdDoc.Click, grdDoc.DoubleClick
        ' CurrentRowIndex is -1 when no row is current. Choosing a row first leaves prior-year
        ' mode so the invoice is read with the current year's connection.
        If grdDoc.CurrentRowIndex <> -1 Then
            If bolFacAnoAnt = True Then
                bolFacAnoAnt = False
                lblFacAnoAnt.Text = ""
                modAno = modAnoAct
                Asignar_ConexionAno()
            End If
            Cursor.Current = Cursors.WaitCursor
            Exhibe_Factura()
            Cursor.Current = Cursors.Default
            grdDoc.Select(grdDoc.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdCdx_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles grdCdx.Click, grdCdx.DoubleClick
        ' Highlights the clicked row; nothing else is refreshed.
        If grdCdx.CurrentRowIndex <> -1 Then
            grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    Private Sub Proceso_Inicial()
        Inicializar_Campos()
        Exhibe_Docs()
        Procesa_grid()
        Exhibe_Factura()
        ' This only disables printing when the list is empty; it never enables it again.
        If davDoc.Count <= 0 Then
            ImprimirToolStripButton.Enabled = False
        End If
    End Sub

End Class
