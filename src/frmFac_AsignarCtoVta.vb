' Lets the user switch a per-record flag column (Scv) on the OpeGpo and OpeAlm tables, listed in
' two grids filled from the vwGpo and vwAlm views. A double click toggles one row through
' Actualizar_Gpo or Actualizar_Alm, which store the key and new value in form fields, call
' Actualiza_datos and then reload the grid. The bulk buttons instead write the checkbox value to
' every listed row through Actualiza_datos2, on one connection they open themselves. Loads and
' updates share one SqlConnection field and pass SQL text, key and flag through fields, so those
' fields must be set before each update call.
Imports System.Data.SqlClient
Public Class frmFac_AsignarCtoVta
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Shared by every load and update; routines that open it set ConnectionString first, because
    ''' the previous routine closed and disposed it.
    ''' </summary>
    Dim cnnBDOpe As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim dapAlm As New SqlDataAdapter
    Dim dasAlm As New DataSet
    Dim cmdAlm As New SqlCommand
    Dim strAlm As String
    Dim davAlm As New DataView
    Dim datAlm As New DataTable
    ''' <summary>
    ''' SQL text read by Actualiza_datos and Actualiza_datos2 together with strScv and strCve, so
    ''' all three must be set before either is called.
    ''' </summary>
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strFiltro As String
    Dim strFilNombre As String
    Dim strScv As String
    Dim strCve As String
    Dim intI As Integer
    ''' <summary>
    ''' Set only by Actualiza_datos; the double-click handlers read it to decide whether to confirm,
    ''' while Actualiza_datos2 leaves it unchanged.
    ''' </summary>
    Dim blnErrDatos As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmFac_AsignarCtoVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveGpo = ""
        Exhibe_gridGpo()
        Exhibe_gridAlm()
        Tool_tips()
        modStrSort = ""
        ' The module flag modStaRep is 1 only while one of the consultation buttons below has its
        ' modal dialog open, and in that case the warehouse consultation button is disabled.
        If modStaRep = 1 Then
            ConsultarAlmacenesToolStripButton1.Enabled = False
        End If

        ' ResizeGrid works on whatever grid the module field mGrd holds, so mGrd must point at
        ' each grid just before its call.
        Dim xrs As New claseResizeForm
        xrs.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdGpo
        xrs.ResizeGrid()
        mGrd = grdAlm
        xrs.ResizeGrid()


        Me.CenterToScreen()
        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' A failure here is ignored, leaving the logo set at the top of the routine in place.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try
    End Sub


    Private Sub grdGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.Click
        ' CurrentRowIndex is -1 when there is no current row; Select highlights the whole row.
        If Me.grdGpo.CurrentRowIndex <> -1 Then
            Me.grdGpo.Select(Me.grdGpo.CurrentRowIndex)
        End If
    End Sub


    Private Sub grdGpo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdGpo.DoubleClick
        If grdGpo.CurrentRowIndex <> -1 Then
            Actualizar_Gpo()
            ' The confirmation appears only when the update raised no error, since a failed update
            ' has already shown its own message.
            If Not blnErrDatos Then
                Beep()
                MessageBox.Show("Registro actualizado...", "Grupo...", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    Private Sub grdAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAlm.Click
        If grdAlm.CurrentRowIndex <> -1 Then
            grdAlm.Select(grdAlm.CurrentRowIndex)
        End If
    End Sub

    Private Sub grdAlm_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdAlm.DoubleClick
        If grdAlm.CurrentRowIndex <> -1 Then
            Actualizar_Alm()
            If blnErrDatos Then Exit Sub
            Beep()
            MessageBox.Show("Registro actualizado...", "Almacen...", MessageBoxButtons.OK)
        End If

    End Sub


    Private Sub Actualizar_Gpo()

        ' If the row or column cannot be read the key falls back to empty, which PreparaStr later
        ' sends as DBNull.
        Try
            strCve = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try

        Try
            strScv = davGpo.Item(grdGpo.CurrentRowIndex)("aScv").ToString.Trim
        Catch ex As Exception
            strScv = ""
        End Try

        ' Toggle: "1" becomes "0"; anything else, including "0", blank or an unreadable value,
        ' becomes "1".
        If strScv = "1" Then
            strScv = "0"
        Else
            strScv = "1"
        End If

        strGpo = "UPDATE OpeGpo SET OpeGpo_Scv = @Scv WHERE OpeGpo_Clave = @Clave"

        dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)
        ' Only strDatos, strScv and strCve reach the database; Actualiza_datos builds its own
        ' command from them.
        strDatos = strGpo
        Actualiza_datos()
        ' Requeries the view so the grid and the record count show the new flag.
        Exhibe_gridGpo()

    End Sub

    Private Sub Actualizar_Alm()
        Try
            strCve = davAlm.Item(grdAlm.CurrentRowIndex)("aCve").ToString.Trim
        Catch ex As Exception
            strCve = ""
        End Try

        Try
            strScv = davAlm.Item(grdAlm.CurrentRowIndex)("aScv").ToString.Trim
        Catch ex As Exception
            strScv = ""
        End Try

        ' Same toggle as for groups: "1" gives "0", any other value gives "1".
        If strScv = "1" Then
            strScv = "0"
        Else
            strScv = "1"
        End If

        ' Same update as for groups but against OpeAlm, reusing the strGpo field for the SQL text.
        strGpo = "UPDATE OpeAlm SET OpeAlm_Scv = @Scv WHERE OpeAlm_Clave = @Clave"
        dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)
        strDatos = strGpo
        Actualiza_datos()
        Exhibe_gridAlm()


    End Sub

    ''' <summary>
    ''' Opens the connection for a single update; the Finally block closes and disposes it even when
    ''' the command fails, so every later caller must set the connection string again.
    ''' </summary>
    Private Sub Actualiza_datos()
        blnErrDatos = False
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            ' Both values are passed as parameters, trimmed, with blank values sent as DBNull.
            cmdDatos.Parameters.AddWithValue("@Scv", PreparaStr(strScv))
            cmdDatos.Parameters.AddWithValue("@Clave", PreparaStr(strCve))
            cmdDatos.ExecuteNonQuery()


        Catch ex As Exception
            blnErrDatos = True
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Binds grdGpo to the default view of a fresh DataSet filled from vwGpo; if the query fails,
    ''' the previously bound view stays in the grid.
    ''' </summary>
    Private Sub Exhibe_gridGpo()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM vwGpo "
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "grdGpo")
            datGpo = dasGpo.Tables("grdGpo")
            If Not dasGpo Is Nothing Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("grdGpo").DefaultView
                grdGpo.DataSource = davGpo
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        ' Runs after Finally, so after a failed load the count still comes from the previous view.
        lblRegGpo.Text = davGpo.Count.ToString
    End Sub

    Private Sub Exhibe_gridAlm()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strAlm = "SELECT * FROM vwAlm "
            dapAlm.SelectCommand = New SqlCommand(strAlm, cnnBDOpe)
            dasAlm = New DataSet
            dapAlm.Fill(dasAlm, "grdAlm")
            datAlm = dasAlm.Tables("grdAlm")
            If Not dasAlm Is Nothing Then
                davAlm = New DataView
                davAlm = dasAlm.Tables("grdAlm").DefaultView
                grdAlm.DataSource = davAlm
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAlm.Dispose()
            dasAlm.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
        lblRegAlm.Text = davAlm.Count.ToString
    End Sub

    Private Sub Tool_tips()
        ToolTip1.SetToolTip(grdGpo, "Doble click en registro para asignar" & Chr(13) & _
                            "Click en columna para ordenar")

        ToolTip1.SetToolTip(grdAlm, "Doble click en registro para asignar" & Chr(13) & _
                            "Click en columna para ordenar")

    End Sub

    ''' <summary>
    ''' Returns DBNull.Value for a blank or whitespace-only string and the trimmed text otherwise;
    ''' for example "  A1 " gives "A1" and "   " gives DBNull.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Writes the chkAsiG value to every row currently in the view, "1" when checked and "0" when
    ''' not, whatever each row held before. The connection is opened once here, stays open across
    ''' all Actualiza_datos2 calls and is closed after the loop.
    ''' </summary>
    Private Sub btnTodGpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodGpo.Click
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        For intI = 0 To davGpo.Count - 1
            ' Moves the grid's current row so the key is read with the same CurrentRowIndex lookup
            ' as the single-row path.
            Me.grdGpo.CurrentRowIndex = intI
            Try
                strCve = davGpo.Item(grdGpo.CurrentRowIndex)("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davGpo.Item(grdGpo.CurrentRowIndex)("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            If chkAsiG.Checked Then
                strScv = "1"
            Else
                strScv = "0"
            End If
            strGpo = "UPDATE OpeGpo SET OpeGpo_Scv = @Scv WHERE OpeGpo_Clave = @Clave"

            dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)
            strDatos = strGpo
            Actualiza_datos2()

        Next intI
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        ' Reopens its own connection, so it must come after the close above.
        Exhibe_gridGpo()
    End Sub

    Private Sub btnTodAlm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTodAlm.Click
        cnnBDOpe.ConnectionString = modstrcnnBDOpe
        cnnBDOpe.Open()
        For intI = 0 To davAlm.Count - 1
            Me.grdAlm.CurrentRowIndex = intI
            Try
                strCve = davAlm.Item(grdAlm.CurrentRowIndex)("aCve").ToString.Trim
            Catch ex As Exception
                strCve = ""
            End Try

            Try
                strScv = davAlm.Item(grdAlm.CurrentRowIndex)("aScv").ToString.Trim
            Catch ex As Exception
                strScv = ""
            End Try

            ' Same rule as for groups: the chkAsiA state alone decides the value written to every
            ' warehouse row.
            If chkAsiA.Checked Then
                strScv = "1"
            Else
                strScv = "0"
            End If
            strGpo = "UPDATE OpeAlm SET OpeAlm_Scv = @Scv WHERE OpeAlm_Clave = @Clave"

            dapGpo.UpdateCommand = New SqlCommand(strGpo, cnnBDOpe)
            strDatos = strGpo
            Actualiza_datos2()
        Next
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        Exhibe_gridAlm()
    End Sub

    ''' <summary>
    ''' Runs one update on the connection the caller has already opened and never closes it; an
    ''' error shows a message and returns, so the bulk loop goes on with the next row.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.Parameters.AddWithValue("@Scv", PreparaStr(strScv))
            cmdDatos.Parameters.AddWithValue("@Clave", PreparaStr(strCve))
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

        End Try
    End Sub


    Private Sub ConsultarGruposToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmGpo As New frmFac_ConsultaGrupos
        ' modStaRep is 1 only while this modal dialog is open and is reset to 0 once it closes.
        modStaRep = 1
        frmGpo.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConsultarAlmacenesToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarAlmacenesToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim frmAlm As New frmFac_ConsultaAlmacen
        ' Same flag handling as for the groups dialog, around the warehouse consultation form.
        modStaRep = 1
        frmAlm.ShowDialog()
        modStaRep = 0
        Cursor.Current = Cursors.Default
    End Sub
End Class
