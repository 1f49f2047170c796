''' <summary>
''' Fiscal folios (UUID) of the stamped documents: invoices (OpeDoc) or, with mFacRec = 1, the
''' payment receipts (OpeDocPag). It picks nothing.
''' </summary>
Public Class frmFac_ConsultarFolFis2
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        If mFacRec = 1 Then
            strCat = "SELECT OpeDocPag_Uuid AS aUuid, OpeDocPag_Ser AS aSer, OpeDocPag_Fol AS aFol, OpeDocPag_Fec AS aFec, OpeDocPag_Cli AS aCli, OpeDocPag_Imp AS aImp FROM OpeDocPag WHERE OpeDocPag_Uuid IS NOT NULL ORDER BY OpeDocPag_Fol"
        Else
            strCat = "SELECT OpeDoc_Uuid AS aUuid, OpeDoc_FeSer AS aSer, OpeDoc_Fac AS aFol, OpeDoc_Fec AS aFec, OpeDoc_Num AS aCli, OpeDoc_Nom AS aNom, OpeDoc_Tip AS aTip FROM OpeDoc WHERE OpeDoc_Uuid IS NOT NULL ORDER BY OpeDoc_Fac"
        End If
        strColDes = "aUuid"
        InsertarToolStripButton.Enabled = False
    End Sub
End Class
