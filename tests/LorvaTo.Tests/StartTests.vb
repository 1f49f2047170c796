''' <summary>
''' Drives the start-up forms directly and checks the module-level variables they leave behind. One
''' test checks the year chosen and the database names and connection string built from the licence
''' key, server, password and that year. Others check the current-year default when there is no year
''' vector, and the close-session flag set by each button. AccesoTests seeds a user in the security
''' database and checks that the login compares the password case-sensitively. Because all results
''' live in shared module variables, each test first sets the ones it reads.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub YearChosenNamesTheCatalogsOfThatYear()
        modClaveLicencia = "000123" : modSvrSql = "srv" : modPswSql = "pw"
        ' The only non-zero block, "2025" after 72 zeros, is what the year combo is expected to
        ' list first.
        modVectorAnos = StrDup(72, "0") & "2025" & StrDup(40, "0")
        Using frm As New frmFac_AnoOperacion
            frm.Show()
            Assert.Equal("2025", frm.cmbAno.Items(0))
            frm.cmbAno.SelectedItem = "2024"
            frm.btnAceptar.PerformClick()
        End Using
        Assert.Equal("2024", modAno)
        ' Catalog names join a prefix, the licence key and the year: BDOpe_000123_2024.
        Assert.Equal("BDOpe_000123_2024", modstrBDOpe)
        Assert.Equal("BDCxc_000123_2024", modstrBDCxc)
        Assert.Equal("Data Source=srv;User ID=sa;Password=pw;Initial Catalog=BDCnt_000123_2024;POOLING=FALSE", modstrcnnBDCnt)
    End Sub

    <Fact>
    Public Sub YearDefaultsToTheCurrentOneWhenTheVectorHasNone()
        modVectorAnos = Nothing
        Using frm As New frmFac_AnoOperacion
            frm.Show()
            Assert.Equal(Year(Today).ToString, frm.cmbAno.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CloseSessionAnswerSetsTheFlag()
        Using frm As New frmFac_CerrarSesion
            frm.Show()
            frm.btnSi.PerformClick()
        End Using
        Assert.Equal(1, mCerSes)
        Using frm As New frmFac_CerrarSesion
            frm.Show()
            frm.btnNo.PerformClick()
        End Using
        Assert.Equal(0, mCerSes)
    End Sub
End Class

Public Class AccesoTests
    <Fact>
    Public Sub LoginRefusesWrongPasswordAndAcceptsTheRightOne()
        Conectar()
        ' Deleting before inserting lets the test rerun against the same database without a
        ' duplicate key.
        Ejecutar(modstrCnnBDSEG, "DELETE FROM SegUsuarios WHERE SegUsuarios_Clave = @p0; INSERT INTO SegUsuarios VALUES (@p0, @p1, @p2)", "0007", "Ana Ruiz", "Clave7")
        Using frm As New frmFac_Acceso
            frm.Show()
            frm.txtClave.Text = "0007" : frm.txtPassword.Text = "clave7"
            Dim lstMsg = Responder(Sub() frm.btnAceptar.PerformClick())
            Assert.False(modAccesoAutorizado)
            Assert.Contains(lstMsg, Function(m) m.Contains("inválidos"))
            frm.txtPassword.Text = "Clave7"
            frm.btnAceptar.PerformClick()
        End Using
        Assert.True(modAccesoAutorizado)
        Assert.Equal("Ana Ruiz", modNombreUsuarioAcceso)
    End Sub
End Class
