Imports System.Data.SqlClient

''' <summary>
''' Checks the invoices issued in the SAT against the database: it reads the SAT metadata file
''' (one line per CFDI, fields split by "~", the first line naming them) and looks each Uuid up
''' in OpeDoc. Imprimir prints the result through cyrAuditoriaFacSat (modRep 25, mRep 1).
''' </summary>
Public Class frmFac_AuditoriaFacSat
    ''' <summary>
    ''' Path of the SAT file; a caller may set it before loading, and when it is empty Carga_datos
    ''' asks for one.
    ''' </summary>
    Friend strArchivo As String = ""

    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strColDes = "*"
        InsertarToolStripButton.Enabled = False
        intRep = 25
        strRep = "Auditoría de facturas SAT."
    End Sub

    Protected Overrides Sub Prepara_reporte()
        modRep = 25
        mRep = 1
    End Sub

    Protected Overrides Sub Carga_datos()
        datCat = New DataTable("tabCat")
        For Each strCol As String In New String() {"aUuid", "aRfc", "aNom", "aFec", "aImp", "aEstSat", "aFac", "aSta"}
            datCat.Columns.Add(strCol)
        Next
        ' The dialog appears only when no path is preset; cancelling it leaves datCat with its
        ' columns and no rows.
        If strArchivo = "" AndAlso ofdSat.ShowDialog() = DialogResult.OK Then strArchivo = ofdSat.FileName
        If strArchivo = "" Then Exit Sub
        Dim strLineas() As String = System.IO.File.ReadAllLines(strArchivo)
        If strLineas.Length = 0 Then Exit Sub
        ' Header names are kept so Campo finds fields by name, whatever their order in the file.
        Dim lstCam As New List(Of String)(strLineas(0).Split("~"c))
        Using cnnBD As New SqlConnection(strCnn)
            cnnBD.Open()
            ' One command is built for the connection, and only its @Uuid value changes from line
            ' to line.
            Dim cmdDoc As New SqlCommand("SELECT OpeDoc_Fac, OpeDoc_FeSta FROM OpeDoc WHERE OpeDoc_Uuid = @Uuid", cnnBD)
            cmdDoc.Parameters.Add("@Uuid", SqlDbType.VarChar)
            For intI As Integer = 1 To strLineas.Length - 1
                ' Blank lines, such as a trailing one, are skipped.
                If strLineas(intI).Trim = "" Then Continue For
                Dim strCam() As String = strLineas(intI).Split("~"c)
                Dim drAud As DataRow = datCat.NewRow
                drAud("aUuid") = Campo(strCam, lstCam, "Uuid")
                drAud("aRfc") = Campo(strCam, lstCam, "RfcReceptor")
                drAud("aNom") = Campo(strCam, lstCam, "NombreReceptor")
                drAud("aFec") = Campo(strCam, lstCam, "FechaEmision")
                drAud("aImp") = Campo(strCam, lstCam, "Monto")
                ' The SAT marks a CFDI in force with 1 and a cancelled one with 0.
                drAud("aEstSat") = IIf(Campo(strCam, lstCam, "Estatus") = "0", "Cancelado", "Vigente")
                cmdDoc.Parameters("@Uuid").Value = drAud("aUuid")
                ' Each reader is closed by its Using before the next ExecuteReader, since the
                ' connection allows only one open reader at a time.
                Using darDoc As SqlDataReader = cmdDoc.ExecuteReader
                    ' Only the first matching OpeDoc row is read; its OpeDoc_Fac becomes aFac.
                    If darDoc.Read Then
                        drAud("aFac") = darDoc(0).ToString.Trim
                        drAud("aSta") = "Existe"
                    Else
                        drAud("aFac") = ""
                        drAud("aSta") = "No existe en la base de datos"
                    End If
                End Using
                datCat.Rows.Add(drAud)
            Next
        End Using
    End Sub

    Private Function Campo(ByVal strCam() As String, ByVal lstCam As List(Of String), ByVal strNom As String) As String
        ' The header match ignores case and surrounding spaces, so " uuid" matches "Uuid".
        Dim intPos As Integer = lstCam.FindIndex(Function(s) s.Trim.ToUpper = strNom.ToUpper)
        ' A header missing from the file, or a line with fewer fields than the header, yields "".
        If intPos < 0 OrElse intPos >= strCam.Length Then Return ""
        Return strCam(intPos).Trim
    End Function
End Class
