' Maintains a reference table (OpeTab) that maps each pair of RFC and concept text, taken from XML
' vouchers, to an Ins code. The form shows four grids: the saved table (vwTab), the vwPrv view,
' the concepts copied from the shared view mdavIns, and the Ins catalogue (vwIns). Clicking a grid
' fills the RFC, key and Ins boxes. Save, Delete or Enter in the key box puts an SQL statement
' into strDatos and runs it through Actualiza_DatosTab. Each change is then followed, in this
' order, by reloading the table view, matching the XML concepts against it again and clearing the
' entry fields.
Option Explicit On
Imports System.Data.SqlClient

Public Class frmFac_AltaTabXml
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each connection is given modstrcnnBDOpe again before every Open, because the method that
    ''' used it last closed and disposed it in its Finally block.
    ''' </summary>
    Private cnnBDTab As New SqlConnection
    Private cnnBDPrv As New SqlConnection
    Private cnnBDXml As New SqlConnection
    Private cnnBDIns As New SqlConnection
    Private cmdTab As New SqlCommand
    Private darTab As SqlDataReader
    Private dasTab As New DataSet
    Private dapTab As New SqlDataAdapter
    Private strTab As String
    Private davTab As New DataView
    Private datTab As New DataTable

    Private cmdPrv As New SqlCommand
    Private darPrv As SqlDataReader
    Private dasPrv As New DataSet
    Private dapPrv As New SqlDataAdapter
    Private strPrv As String
    Private davPrv As New DataView
    Private datPrv As New DataTable

    Private cmdXml As New SqlCommand
    Private darXml As SqlDataReader
    Private dasXml As New DataSet
    Private dapXml As New SqlDataAdapter
    Private strXml As String
    Private davXml As New DataView
    Private datXml As New DataTable

    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private dapIns As New SqlDataAdapter
    Private strIns As String
    Private davIns As New DataView
    Private datIns As New DataTable

    ''' <summary>
    ''' SQL text of the pending INSERT, UPDATE or DELETE; Actualiza_DatosTab executes whatever is
    ''' stored here.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private intI, intJ As Integer
    ''' <summary>
    ''' Key (aCon) of the reference row last clicked in grdTab; UPDATE and DELETE target the
    ''' OpeTab_Con equal to it, and it is 0 when that column could not be read.
    ''' </summary>
    Private intCon As Integer
    ''' <summary>
    ''' False after a grdTab click, meaning the boxes hold an existing row being edited; Inicializar
    ''' sets it back to True.
    ''' </summary>
    Private bolNvo As Boolean
    Private bolExiste As Boolean
    Private strCve As String
    Private strCveRfc As String
    Private strCveIns As String
    Private strDes As String
    ''' <summary>
    ''' Also holds the RFC shown in the XML grid caption, and is reused as a scratch value while
    ''' matching in Actualiza_Xml.
    ''' </summary>
    Private strCveRfcx As String

    Private strFiltro As String
    Private strFilNombre As String
    Private strCvex As String

    ''' <summary>
    ''' The four loads must finish before Inicializar so the grids and their count labels are
    ''' filled; Exhibe_Xml also needs mdavIns to be loaded beforehand.
    ''' </summary>
    Private Sub frmFac_AltaTabXml_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Exhibe_Tab()
        Exhibe_Prv()
        Exhibe_Xml()
        Exhibe_Ins()
        Inicializar()
        'Ajusta tamaño de controles en form
        Dim FrmRedimensionar As New claseResizeForm
        FrmRedimensionar.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the shared mGrd variable, so each grid is assigned to it just before
        ' its own call.
        mGrd = grdTab : FrmRedimensionar.ResizeGrid()
        mGrd = grdPrv : FrmRedimensionar.ResizeGrid()
        mGrd = grdXml : FrmRedimensionar.ResizeGrid()
        mGrd = grdIns : FrmRedimensionar.ResizeGrid()
        CenterToScreen()
        Dim Log As New claseLogoSierra
        Log.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            PicLogo.Image = Log.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Icon = Log.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the three text boxes and writes one OpeTab row; an empty box is sent as SQL NULL by
    ''' PreparaStr.
    ''' </summary>
    Private Sub Proceso_Grabar()
        'Se tienen 2 fases de grabar: Insertar y/o Actualizar
        Beep()
        Try
            strCveRfc = txtRfc.Text.Trim
        Catch ex As Exception
            strPrv = ""
        End Try
        Try
            strCve = txtCve.Text.Trim
        Catch ex As Exception
            strCve = ""
        End Try
        Try
            strCveIns = txtIns.Text.Trim
        Catch ex As Exception
            strCveIns = ""
        End Try
        ' bolNvo False compares equal to 0, so an edit started from grdTab becomes an UPDATE of
        ' the row whose key is intCon.
        Select Case bolNvo
            Case 0
                Try
                    ' intCon is turned into text and quoted by PreparaStr, so key 12 yields WHERE
                    ' OpeTab_Con = '12'.
                    strTab = "UPDATE OpeTab SET OpeTab_Rfc = " & PreparaStr(strCveRfc) & " ,OpeTab_Cve = " & PreparaStr(strCve) & " ,OpeTab_Ins = " & PreparaStr(strCveIns) & " WHERE OpeTab_Con = " & PreparaStr(intCon)
                    dapTab.UpdateCommand = New SqlCommand(strTab, cnnBDTab)
                    strDatos = strTab
                    Actualiza_DatosTab()
                Catch Excep As Exception
                    MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapTab.Dispose()
                End Try
            Case 1
                Try
                    ' The INSERT names no columns, so the three values must line up with OpeTab's
                    ' columns in table order.
                    strTab = "INSERT INTO OpeTab VALUES (" & PreparaStr(strCveRfc) & "," & PreparaStr(strCve) & "," & PreparaStr(strCveIns) & ")"
                    dapTab.InsertCommand = New SqlCommand(strTab, cnnBDTab)
                    strDatos = strTab
                    Actualiza_DatosTab()
                    Beep()
                Catch Excep As Exception
                    MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    dapTab.Dispose()
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Deletes the reference row whose key is intCon; Verificar_Registro enables the Delete button
    ''' only while bolNvo is False, that is, after a grdTab click and before Inicializar.
    ''' </summary>
    Private Sub Proceso_Borrar()
        Beep()
        Try
            strTab = "DELETE OpeTab WHERE OpeTab_Con = " & PreparaStr(intCon)
            dapTab.DeleteCommand = New SqlCommand(strTab, cnnBDTab)
            strDatos = strTab
            Actualiza_DatosTab()
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs strDatos as a non-query on a newly opened cnnBDTab; errors are shown in a message box
    ''' and not rethrown, so callers go on to reload the grids either way.
    ''' </summary>
    Private Sub Actualiza_DatosTab()
        '   Actualiza los datos en la tabla de referencia xml
        Try
            cnnBDTab.ConnectionString = modstrcnnBDOpe
            cnnBDTab.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDTab)
            cmdDatos.ExecuteNonQuery()
        Catch Excep As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads vwTab into davTab and binds it to grdTab; Actualiza_Xml and the grdTab click read
    ''' rows from this same view.
    ''' </summary>
    Private Sub Exhibe_Tab()
        Try
            cnnBDTab.ConnectionString = modstrcnnBDOpe
            cnnBDTab.Open()
            strTab = "SELECT * FROM vwTab"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tblTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView()
                davTab = dasTab.Tables("tblTab").DefaultView
                grdTab.DataSource = davTab
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            dapTab.Dispose()
            ' Disposing the DataSet here does not empty the table behind davTab, so the grid keeps
            ' its rows.
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
        ' If the load failed, the count comes from whatever davTab held before.
        lblTab.Text = davTab.Count.ToString
    End Sub
    Private Sub Exhibe_Prv()
        Try
            cnnBDPrv.ConnectionString = modstrcnnBDOpe
            cnnBDPrv.Open()
            strPrv = "SELECT * FROM vwPrv"
            dapPrv.SelectCommand = New SqlCommand(strPrv, cnnBDPrv)
            dasPrv = New DataSet()
            dapPrv.Fill(dasPrv, "tblPrv")
            If Not dasPrv Is Nothing Then
                davPrv = New DataView()
                davPrv = dasPrv.Tables("tblPrv").DefaultView
                grdPrv.DataSource = davPrv
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            dapPrv.Dispose()
            dasPrv.Dispose()
            cnnBDPrv.Close()
            cnnBDPrv.Dispose()
        End Try
        lblPrv.Text = davPrv.Count.ToString
    End Sub
    Private Sub Exhibe_Xml()
        '   Exhibe los datos extraidos de los comprobantes xml
        Carga_davXml()
        For intI = 0 To mdavIns.Count - 1
            ' A missing or null column becomes an empty string instead of stopping the copy.
            Try
                strCveRfc = mdavIns(intI)("arfc").Trim
            Catch ex As Exception
                strCveRfc = ""
            End Try
            Try
                strCve = mdavIns(intI)("aTxt").Trim
            Catch ex As Exception
                strCve = ""
            End Try
            Try
                strCveIns = mdavIns(intI)("aIns")
            Catch ex As Exception
                strCveIns = ""
            End Try
            Try
                strDes = mdavIns(intI)("aDes").Trim
            Catch ex As Exception
                strDes = ""
            End Try
            Registrar_EnGrid()
        Next
        ' After the loop this holds the RFC of the last row copied, which is what the caption
        ' shows; with no rows it keeps its earlier value.
        strCveRfcx = strCveRfc
        Try
            grdXml.DataSource = davXml
        Catch ex As Exception
        End Try
        grdXml.CaptionText = "CONCEPTOS EN XML  -  " & strCveRfcx
    End Sub
    Private Sub Actualiza_Xml()
        '   Actualiza los datos extraidos de los comprobantes xml
        '   contra la información existente en tablas 
        For intI = 0 To davXml.Count - 1
            ' Row intI of davXml is matched using row intI of mdavIns, relying on Exhibe_Xml
            ' having built both in the same order.
            Try
                strCveRfc = mdavIns(intI)("arfc").Trim
            Catch ex As Exception
                strCveRfc = ""
            End Try
            Try
                strCve = mdavIns(intI)("aTxt").Trim
            Catch ex As Exception
                strCve = ""
            End Try
            ' The Ins code is cleared first, so a concept whose mapping was deleted ends up blank.
            davXml(intI)("aIns") = ""
            If davTab.Count = 0 Then
                Try
                    davXml(0)("aIns") = ""
                Catch ex As Exception
                End Try
            End If
            ' Linear search of the reference table: the first row with the same trimmed RFC and
            ' key supplies aIns. For example, an XML row with RFC ABC and key K1 gets I5 from a
            ' table row ABC, K1, I5; with no match it stays empty.
            For intJ = 0 To davTab.Count - 1
                Try
                    strCveRfcx = davTab(intJ)("aRfc").Trim
                Catch ex As Exception
                    strCveRfcx = ""
                End Try
                Try
                    strCvex = davTab(intJ)("aCve").Trim
                Catch ex As Exception
                    strCvex = ""
                End Try
                If strCveRfc = strCveRfcx AndAlso strCve = strCvex Then
                    Try
                        strCveIns = davTab(intJ)("aIns")
                    Catch ex As Exception
                        strCveIns = ""
                    End Try
                    davXml(intI)("aIns") = strCveIns
                    Exit For
                End If
            Next
        Next
        Try
            grdXml.DataSource = davXml
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Appends one row built from strCve, strCveIns, strDes and strCveRfc to davXml; EndEdit
    ''' commits it to the view's table so it stays visible.
    ''' </summary>
    Private Sub Registrar_EnGrid()
        Try
            Dim myRow As DataRowView
            myRow = davXml.AddNew
            myRow.BeginEdit()
            myRow("aCve") = strCve
            myRow("aIns") = strCveIns
            myRow("aDes") = strDes
            myRow("aRfc") = strCveRfc
            myRow.EndEdit()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as Exhibe_Tab, applied to vwIns, with the command timeout taken from mTimeOut;
    ''' txtNombre later filters this view.
    ''' </summary>
    Private Sub Exhibe_Ins()
        Try
            cnnBDIns.ConnectionString = modstrcnnBDOpe
            cnnBDIns.Open()
            strIns = "SELECT * FROM vwIns"
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDIns)
            dasIns = New DataSet()
            dapIns.SelectCommand.CommandTimeout = mTimeOut
            dapIns.Fill(dasIns, "tblIns")
            If Not dasIns Is Nothing Then
                davIns = New DataView()
                davIns = dasIns.Tables("tblIns").DefaultView
                grdIns.DataSource = davIns
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            dapIns.Dispose()
            dasIns.Dispose()
            cnnBDIns.Close()
            cnnBDIns.Dispose()
        End Try
        lblIns.Text = davIns.Count.ToString
    End Sub
    Private Sub Inicializar()
        'Inicializar campos y bloquear opciones de actualizacion
        Me.txtRfc.Text = ""
        Me.txtCve.Text = ""
        txtIns.Text = ""
        Me.txtNombre.Text = ""
        ' Save and Delete stay disabled until Verificar_Registro sees an RFC.
        Me.GuardarToolStripButton.Enabled = False
        Me.BorrarToolStripButton.Enabled = False
        ' New-record mode; an UPDATE needs a grdTab click, which sets this back to False.
        bolNvo = True
    End Sub
    ''' <summary>
    ''' Sets the toolbar buttons from the RFC box and bolNvo: no RFC disables both, and bolNvo False
    ''' (Case 0) enables both Save and Delete.
    ''' </summary>
    Private Sub Verificar_Registro()
        If Me.txtRfc.Text = "" Then
            Me.GuardarToolStripButton.Enabled = False
            Me.BorrarToolStripButton.Enabled = False
            Exit Sub
        End If
        Select Case bolNvo
            Case 0
                Me.GuardarToolStripButton.Enabled = True
                Me.BorrarToolStripButton.Enabled = True
            Case 1
                Me.GuardarToolStripButton.Enabled = True
                Me.BorrarToolStripButton.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Loads the clicked reference row into the boxes and records its key, which puts the form into
    ''' edit mode.
    ''' </summary>
    Private Sub grdTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTab.Click
        If grdTab.CurrentRowIndex <> -1 Then
            grdTab.Select(grdTab.CurrentRowIndex)
        End If
        Try
            intCon = davTab(grdTab.CurrentRowIndex)("aCon")
        Catch ex As Exception
            intCon = 0
        End Try
        Try
            txtRfc.Text = davTab(grdTab.CurrentRowIndex)("aRfc").Trim
        Catch ex As Exception
            txtRfc.Text = ""
        End Try
        Try
            txtCve.Text = davTab(grdTab.CurrentRowIndex)("aCve").Trim
        Catch ex As Exception
            txtCve.Text = ""
        End Try
        Try
            txtIns.Text = davTab(grdTab.CurrentRowIndex)("aIns").Trim
        Catch ex As Exception
            txtIns.Text = ""
        End Try
        bolNvo = False
        Verificar_Registro()
    End Sub
 
    ''' <summary>
    ''' Only the RFC is taken; bolNvo and intCon are left as they were, so the mode set by the last
    ''' grdTab click or Inicializar remains.
    ''' </summary>
    Private Sub grdPrv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPrv.Click
        If grdPrv.CurrentRowIndex <> -1 Then
            grdPrv.Select(grdPrv.CurrentRowIndex)
        End If
        Try
            txtRfc.Text = davPrv(grdPrv.CurrentRowIndex)("aRfc")
        Catch ex As Exception
            txtRfc.Text = ""
        End Try
        Verificar_Registro()
    End Sub

    ''' <summary>
    ''' Copies the RFC, key and Ins of the clicked concept without trimming; like grdPrv, it does
    ''' not change bolNvo or intCon.
    ''' </summary>
    Private Sub grdXml_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdXml.Click
        If grdXml.CurrentRowIndex <> -1 Then
            grdXml.Select(grdXml.CurrentRowIndex)
        End If
        Try
            txtRfc.Text = davXml(grdXml.CurrentRowIndex)("aRfc")
        Catch ex As Exception
            txtRfc.Text = ""
        End Try
        Try
            txtCve.Text = davXml(grdXml.CurrentRowIndex)("aCve")
        Catch ex As Exception
            txtCve.Text = ""
        End Try
        Try
            txtIns.Text = davXml(grdXml.CurrentRowIndex)("aIns")
        Catch ex As Exception
            txtIns.Text = ""
        End Try
        Verificar_Registro()
    End Sub

    ''' <summary>
    ''' The catalogue's aCve column supplies the Ins code.
    ''' </summary>
    Private Sub grdIns_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIns.Click
        If grdIns.CurrentRowIndex <> -1 Then
            grdIns.Select(grdIns.CurrentRowIndex)
        End If
        Try
            txtIns.Text = davIns(grdIns.CurrentRowIndex)("aCve")
        Catch ex As Exception
            txtIns.Text = ""
        End Try
        Verificar_Registro()
    End Sub

    ''' <summary>
    ''' Builds an empty view with the XML grid's columns. The query returns one row of dashes only
    ''' to create the schema, and that row is deleted after the connection closes.
    ''' </summary>
    Private Sub Carga_davXml()
        Try
            cnnBDXml.ConnectionString = modstrcnnBDOpe
            cnnBDXml.Open()
            strXml = "SELECT '-' AS aRfc, '-' AS aCve, '-' AS aIns, '-' AS aDes"
            dapXml.SelectCommand = New SqlCommand(strXml, cnnBDXml)
            dasXml = New DataSet()
            dapXml.Fill(dasXml, "tblXml")
            datXml = dasXml.Tables("tblXml")
            If Not dasXml Is Nothing Then
                davXml = New DataView()
                davXml = dasXml.Tables("tblXml").DefaultView
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            dapXml.Dispose()
            dasXml.Dispose()
            cnnBDXml.Close()
            cnnBDXml.Dispose()
        End Try
        Try
            davXml.Item(0).Delete()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal: blank or whitespace-only input gives an unquoted NULL;
    ''' otherwise single quotes are doubled and the trimmed text is quoted, so "A'B " becomes
    ''' 'A''B'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Enter in the key box saves like the Save button, but only when RFC, key and Ins are all
    ''' filled; otherwise it disables the buttons and shows a warning.
    ''' </summary>
    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        If e.KeyCode = Keys.Enter Then
            Verificar_Registro()
            Try
                If txtRfc.Text = "" Or txtCve.Text = "" Or txtIns.Text = "" Then
                    Beep()
                    GuardarToolStripButton.Enabled = False
                    BorrarToolStripButton.Enabled = False
                    MessageBox.Show("Debe ingresar los 3 campos de la tabla de referencia", "No autorizado. Datos incompletos.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                ' Order matters: the table is reloaded before Actualiza_Xml so matching sees the
                ' new row, and Inicializar runs last because it clears the boxes Proceso_Grabar
                ' reads.
                Proceso_Grabar()
                Exhibe_Tab()
                Actualiza_Xml()
                Inicializar()
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets bolExiste when OpeTab already has a row with the RFC, key and Ins currently held in
    ''' strCveRfc, strCve and strCveIns.
    ''' </summary>
    Private Sub Leer_Tab()
        '   Verifica en al vida existe el registro a buscar
        Try
            bolExiste = False
            cnnBDTab.ConnectionString = modstrcnnBDOpe
            cnnBDTab.Open()
            strTab = "SELECT * FROM OpeTab WHERE OpeTab_Rfc = " & PreparaStr(strCveRfc) & " AND OpeTab_Cve = " & PreparaStr(strCve) & " AND OpeTab_Ins = " & PreparaStr(strCveIns)
            cmdTab = New SqlCommand(strTab, cnnBDTab)
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            darTab = cmdTab.ExecuteReader
            If darTab.HasRows Then
                If darTab.Read() Then
                    bolExiste = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString)
        Finally
            cmdTab.Dispose()
            dapTab.Dispose()
            darTab.Close()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each keystroke filters the Ins catalogue by description again.
    ''' </summary>
    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdIns.DataSource = davIns
        lblIns.Text = davIns.Count.ToString
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Builds a RowFilter that matches aDes containing the typed text anywhere. The text goes
        ' through EscapaLike and then has its single quotes doubled for the filter literal. An
        ' empty box leaves the filter blank, which shows every row.
        strFilNombre = "(aDes LIKE '*" & Replace(EscapaLike(txtNombre.Text), "'", "''") & "*')"
        strFiltro = ""
        If txtNombre.Text <> "" Then
            strFiltro = strFilNombre
        End If
        davIns.RowFilter = strFiltro
        ' The filter is also stored in the shared modStrFiltro.
        modStrFiltro = strFiltro
    End Sub
    ''' <summary>
    ''' Loads vwTab into davTab and datTab like Exhibe_Tab, but binds no grid and leaves the count
    ''' label unchanged.
    ''' </summary>
    Private Sub Carga_Tabla()
        '   Carga la tabla de referencia y se asocia a un dataview (obj:davTab)
        Try
            cnnBDTab.ConnectionString = modstrcnnBDOpe
            cnnBDTab.Open()
            strTab = "SELECT * From vwTab"
            dapTab.SelectCommand = New SqlCommand(strTab, cnnBDTab)
            dasTab = New DataSet()
            dapTab.Fill(dasTab, "tabTab")
            datTab = dasTab.Tables("tabTab")
            If Not dasTab Is Nothing Then
                davTab = New DataView()
                davTab = dasTab.Tables("tabTab").DefaultView
            End If
        Catch Excep As Exception
            MessageBox.Show("Error al exhibir grid: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTab.Dispose()
            dasTab.Dispose()
            cnnBDTab.Close()
            cnnBDTab.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Inicializar()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same write, reload, match and reset sequence as Enter in txtCve, but without the check that
    ''' all three boxes are filled.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Proceso_Grabar()
            Exhibe_Tab()
            Actualiza_Xml()
            Inicializar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Try
            ' Deletes by intCon, then refreshes the table and the XML matches before clearing the
            ' fields.
            Proceso_Borrar()
            Exhibe_Tab()
            Actualiza_Xml()
            Inicializar()
        Catch ex As Exception
        End Try
    End Sub

End Class
