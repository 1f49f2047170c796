''' <summary>
''' Año de operación: el último año del sistema viene de modVectorAnos (cuatro caracteres por
''' sistema, en la posición de modSistema); el año elegido da nombre a las bases del año.
''' </summary>
Public Class frmFac_AnoOperacion

    Private strAno As String
    Private intI As Integer

    Private Sub frmFac_AnoOperacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Four characters per system: modSistema "3" reads characters 9 to 12, since 4 × (3 − 1) +
        ' 1 = 9.
        strAno = Mid(modVectorAnos, 4 * (Val(modSistema) - 1) + 1, 4)
        ' A missing or non-numeric year falls back to the current one.
        If Val(strAno) = 0 Then strAno = Year(Today).ToString
        cmbAno.Items.Clear()
        ' Offers that year and the five before it, newest first and preselected, each kept to four
        ' digits.
        For intI = 0 To 5
            cmbAno.Items.Add(Format(Val(strAno) - intI, "0000"))
        Next
        cmbAno.SelectedIndex = 0
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Set before Asignar_ConexionAno, which builds the database names from it.
        modAno = cmbAno.Text
        Asignar_ConexionAno()
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub Asignar_ConexionAno()
        modstrBDPol = "BDPol"
        ' BDPol carries no license or year, so it is the same whichever year is chosen; the other
        ' three follow the pattern BDOpe_<license>_<year>.
        modstrcnnBDPol = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPol & ";POOLING=FALSE"

        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"

        modstrBDCxc = "BDCxc_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCxc = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCxc & ";POOLING=FALSE"

        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
    End Sub

End Class
