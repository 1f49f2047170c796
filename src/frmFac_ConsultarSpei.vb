''' <summary>
''' SPEI payment receipts (the bank's CEP XML files) waiting in the SPEI folder that
''' frmFac_RecElePago reads. The pick fills the mstr... transfer values and mFile and clears
''' mBolSalir; Escape leaves mBolSalir True.
''' </summary>
Public Class frmFac_ConsultarSpei
    ''' <summary>
    ''' Folder scanned for XML receipts. A caller may set it before Configura. Otherwise the first
    ''' Configura builds it once and later calls keep it.
    ''' </summary>
    Friend strPath As String = ""

    Protected Overrides Sub Configura()
        If strPath = "" Then
            ' With modCnx = "1", the folder is reached through a UNC share named after the SQL
            ' server. Otherwise it uses the drive of the current directory, the first two
            ' characters such as "C:". Both paths end in a subfolder named by modAno.
            If modCnx = "1" Then
                strPath = "\\" & modNomSvrSql & "\c\\SierraDocs\FE\Spei\Cfd\" & modAno
            Else
                strPath = Mid(CurDir, 1, 2) & "\SierraDocs\FE\Spei\Cfd\" & modAno
            End If
        End If
        strColDes = "*"
    End Sub

    Protected Overrides Sub Limpia_clave()
        mBolSalir = True
    End Sub

    Protected Overrides Sub Carga_datos()
        ' The columns are created before the folder check, so a missing folder still leaves an
        ' empty table with every expected column.
        datCat = New DataTable("tabCat")
        ' This column order must match the order of the values passed to Rows.Add below, since the
        ' row is filled by position.
        For Each strCol As String In New String() {"aArc", "aFec", "aSpei", "aBcoEmi", "aRfcEmi", "aCtaEmi", "aBcoRec", "aRfcRec", "aCtaRec", "aCon", "aImp", "aCer", "aCad", "aSel"}
            datCat.Columns.Add(strCol)
        Next
        If Not System.IO.Directory.Exists(strPath) Then Exit Sub
        For Each strArc As String In System.IO.Directory.GetFiles(strPath, "*.xml")
            Try
                Dim xmlCep As XElement = XElement.Load(strArc)
                ' A missing Ordenante or Beneficiario node gives Nothing here. Atributo then
                ' returns empty text, so the receipt is still listed, with those fields blank.
                Dim xmlOrd As XElement = Nodo(xmlCep, "Ordenante")
                Dim xmlBen As XElement = Nodo(xmlCep, "Beneficiario")
                Dim strSpei As String = Atributo(xmlCep, "ClaveRastreo")
                ' ClaveRastreo is preferred. ClaveSPEI fills aSpei only when ClaveRastreo is empty
                ' or absent.
                datCat.Rows.Add(System.IO.Path.GetFileName(strArc), Atributo(xmlCep, "FechaOperacion"), IIf(strSpei = "", Atributo(xmlCep, "ClaveSPEI"), strSpei), _
                                Atributo(xmlOrd, "BancoEmisor"), Atributo(xmlOrd, "RFC"), Atributo(xmlOrd, "Cuenta"), _
                                Atributo(xmlBen, "BancoReceptor"), Atributo(xmlBen, "RFC"), Atributo(xmlBen, "Cuenta"), _
                                Atributo(xmlBen, "Concepto"), Atributo(xmlBen, "MontoPago"), _
                                Atributo(xmlCep, "numeroCertificado"), Atributo(xmlCep, "cadenaCDA"), Atributo(xmlCep, "sello"))
            Catch ex As Exception
                ' A file that is not a CEP is left out.
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns the first direct child whose local name matches, ignoring case and XML namespace, or
    ''' Nothing when none does.
    ''' </summary>
    Private Function Nodo(ByVal xmlPad As XElement, ByVal strNom As String) As XElement
        Return xmlPad.Elements.FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, strNom, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function Atributo(ByVal xmlNod As XElement, ByVal strNom As String) As String
        If xmlNod Is Nothing Then Return ""
        Dim xatVal As XAttribute = xmlNod.Attributes.FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, strNom, StringComparison.OrdinalIgnoreCase))
        If xatVal Is Nothing Then Return ""
        Return xatVal.Value.Trim
    End Function

    Protected Overrides Sub Asigna_campos()
        mFile = Valor("aArc")
        Try
            ' An empty or unparseable operation date falls back to today instead of failing the
            ' pick.
            mdatFecSpei = CDate(Valor("aFec"))
        Catch ex As Exception
            mdatFecSpei = Today
        End Try
        mstrSpei = Valor("aSpei")
        mstrBcoEmi = Valor("aBcoEmi")
        mstrRfcEmi = Valor("aRfcEmi")
        mstrCtaEmi = Valor("aCtaEmi")
        mstrBcoRec = Valor("aBcoRec")
        mstrRfcRec = Valor("aRfcRec")
        mstrCtaRec = Valor("aCtaRec")
        mstrCon = Valor("aCon")
        mstrImp = Valor("aImp")
        mstrCerPag = Valor("aCer")
        mstrCadPag = Valor("aCad")
        mstrSelPag = Valor("aSel")
        mBolSalir = False
    End Sub
End Class
