''' <summary>
''' SAT banks. The key goes to mCveBcoSat and the name to mCveSat; RFC and name go to the
''' issuing-bank values when mBco = 0 and to the receiving-bank ones otherwise.
''' </summary>
Public Class frmFac_ConsultaBcoSat
    Protected Overrides Sub Configura()
        strCnn = modstrcnnBDOpe
        strCat = "SELECT * FROM OpeSatBan ORDER BY OpeSatBan_Cve"
        strColDes = "OpeSatBan_Nom"
        intRep = 86
        strRep = "Bancos SAT."
    End Sub
    Protected Overrides Sub Limpia_clave()
        mCveBcoSat = ""
    End Sub
    Protected Overrides Sub Asigna_campos()
        mCveBcoSat = Valor("OpeSatBan_Cve")
        mCveSat = Valor("OpeSatBan_Nom")
        If mBco = 0 Then
            mRfcBcoEmi = Valor("OpeSatBan_Rfc")
            mNomBcoEmi = mCveSat
        Else
            mRfcBcoRec = Valor("OpeSatBan_Rfc")
            mNomBcoRec = mCveSat
        End If
    End Sub
End Class
