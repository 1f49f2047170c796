''' <summary>
''' Lets the user pick a date range of type "S" OpeDoc rows for the mCliFac number, restricted to
''' rows with OpeDoc_StaRem '1' and OpeDoc_StaPagRem '0', and shows how many fall in it. On load,
''' Limite_Fechas bounds both pickers to the earliest and latest matching dates, then Calcular_Docs
''' counts the rows and updates lblDocs. Later picker changes recount, but only once bLoad is False.
''' GenerarToolStripButton1 copies the chosen dates into mdatFec1 and mdatFec2, sets mBolSal and
''' closes the form.
''' </summary>
Public Class frmFac_Salidas

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpeFec As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection

    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim strFec As String
    Dim davFec As New DataView
    Dim datFec As New DataTable

    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim strDoc As String
    Dim davDoc As New DataView
    Dim datDoc As New DataTable

    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFechaG1 As String
    Dim strFechaG2 As String
    Dim strFilFec As String
    ''' <summary>
    ''' Stays True while Load sets the picker bounds and values, so ValueChanged does not run a
    ''' count before loading ends.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim intDocs As Integer

    ''' <summary>
    ''' Limite_Fechas must run before Calcular_Docs so the count uses the bounded picker values.
    ''' bLoad is cleared only afterwards.
    ''' </summary>
    Private Sub frmFac_Salidas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        Limite_Fechas()
        Calcular_Docs()
        bLoad = False
        ' Reset at each load, so mBolSal stays False if the form closes any way other than the
        ' Generate button.
        mBolSal = False
        'Redimencion de la ventana
        Dim nuevaresolucion As New claseResizeForm
        nuevaresolucion.ResizeForm(Me, mWidht, mHeight) 'FORMA FORM , ANCHO INTIAL, ALTO INICIAL
        Me.CenterToScreen() 'CENTRAR LA VENTANA
        Dim ClaLogoRS As New claseLogoSierra
        ClaLogoRS.clase_ExhibeLogo()
        ' The image from ClaLogoRS replaces the one set from claExhibeLogo. Any failure is ignored
        ' and the earlier image stays.
        Try
            PicLogo.Image = ClaLogoRS.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = ClaLogoRS.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both queries share one open connection and the same filters, differing only in MIN versus
    ''' MAX.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDOpeFec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFec.Open()
            strFec = "SELECT MIN(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_StaRem = " + PreparaStr("1") + _
            " AND OpeDoc_StaPagRem = " + PreparaStr("0") + " AND OpeDoc_Tip = " + PreparaStr("S") + _
            " AND OpeDoc_Num = @Num"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            cmdFec.Parameters.AddWithValue("@Num", PreparaParam(mCliFac))
            Try
                ' When no row matches, MIN returns NULL. Converting DBNull to Date throws, so the
                ' lower bound falls back to Today.
                datFecha1 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strFec = "SELECT MAX(OpeDoc_Fec) FROM OpeDoc WHERE OpeDoc_StaRem = " + PreparaStr("1") + _
            " AND OpeDoc_StaPagRem = " + PreparaStr("0") + " AND OpeDoc_Tip = " + PreparaStr("S") + _
            " AND OpeDoc_Num = @Num"
            cmdFec = New SqlClient.SqlCommand(strFec, cnnBDOpeFec)
            cmdFec.Parameters.AddWithValue("@Num", PreparaParam(mCliFac))
            Try
                datFecha2 = cmdFec.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' If anything here throws, for example a minimum later than the current maximum, the
            ' outer Catch disables Generate.
            dtpFecSal1.MinDate = datFecha1
            dtpFecSal1.MaxDate = datFecha2
            dtpFecSal2.MinDate = datFecha1
            dtpFecSal2.MaxDate = datFecha2
            dtpFecSal1.Value = datFecha1.Date
            dtpFecSal2.Value = datFecha2.Date
        Catch ex As Exception
            GenerarToolStripButton1.Enabled = False
            MessageBox.Show("No se pudieron obtener las fechas de las remisiones: " + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDOpeFec.Close()
            cnnBDOpeFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes and wraps the trimmed value in quotes, so a'b becomes 'a''b'. A blank
    ''' value becomes the bare literal NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim() = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim() + "'"
    End Function

    ''' <summary>
    ''' A blank value becomes DBNull. Under default ANSI null handling, OpeDoc_Num = NULL then
    ''' matches no row.
    ''' </summary>
    Private Function PreparaParam(ByVal strValor As String) As Object
        If strValor.Trim() = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim()
    End Function

    Private Sub dtpFecSal1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecSal1.ValueChanged
        If bLoad = False Then
            Calcular_Docs()
        End If
    End Sub

    Private Sub dtpFecSal2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecSal2.ValueChanged
        If bLoad = False Then
            Calcular_Docs()
        End If
    End Sub

    Private Sub Calcular_Docs()
        ' The "yyyyMMdd" format gives eight digits with no separators, which the filter compares
        ' as quoted literals.
        strFechaG1 = Format(dtpFecSal1.Value.Date, "yyyyMMdd").ToString
        strFechaG2 = Format(dtpFecSal2.Value.Date, "yyyyMMdd").ToString
        strFilFec = "(OpeDoc_Fec >= " + PreparaStr(strFechaG1) + " AND OpeDoc_Fec <= " + PreparaStr(strFechaG2) + ")"
        intDocs = 0
        Try
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT COUNT(OpeDoc_Cve) FROM OpeDoc WHERE OpeDoc_Tip = " + PreparaStr("S") + _
            " AND OpeDoc_StaRem = " + PreparaStr("1") + " AND OpeDoc_StaPagRem = " + PreparaStr("0") + _
            " AND OpeDoc_Num = @Num AND " + strFilFec
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Num", PreparaParam(mCliFac))
            Try
                ' Any failure of the count query alone yields 0. A connection failure is swallowed
                ' by the empty outer Catch, which also leaves 0.
                intDocs = cmdDoc.ExecuteScalar
            Catch ex As Exception
                intDocs = 0
            End Try
        Catch ex As Exception
        Finally
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
        ' A count of 0 covers both an empty range and a failed query, and the label cannot tell
        ' them apart.
        If intDocs = 0 Then
            lblDocs.Text = "No hay remisiones por facturar"
        Else
            lblDocs.Text = intDocs.ToString + "  Remisiones por facturar"
        End If
    End Sub

    Private Sub GenerarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerarToolStripButton1.Click
        ' Only the date parts are stored. The time of day from the pickers is dropped.
        mdatFec1 = dtpFecSal1.Value.Date
        mdatFec2 = dtpFecSal2.Value.Date
        mBolSal = True
        Me.Close()
    End Sub

End Class
