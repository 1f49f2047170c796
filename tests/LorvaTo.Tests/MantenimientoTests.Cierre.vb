Imports System.IO

Partial Public Class MantenimientoTests
    ' Mantenimiento > Cierre Anual: the year's catalog, whose files the program keeps in modPathBD\Ope, is copied and
    ' attached as the next year's, and the previous year's closing inventory becomes its opening one.
    <Fact>
    Public Sub YearEndCloseCreatesNextYearsCatalogsWithInventoryCarriedForward()
        Conectar()
        modClaveUsuarioAcceso = "01" : modNombreUsuarioAcceso = "PRUEBA" : modCnx = "0"
        modVectorAnos = CStr(Ejecutar(modstrCnnBDSEG, "SELECT SegAnos_VectorAnos FROM SegAnos").Rows(0)(0))
        Ejecutar(modstrcnnBDOpe, "DELETE FROM OpeIfi; INSERT INTO OpeIfi (OpeIfi_Cve, OpeIfi_05, OpeIfi_12) VALUES ('R001', 7, 150.5)")
        ' Installed as the program expects: the catalog's data file in modPathBD\Ope, attached from there.
        Dim strBD = modstrBDOpe, strMaster = modstrCnnBDSEG.Replace("BDSeg", "master")
        modPathBD = Path.Combine(Path.GetTempPath(), "bd" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(modPathBD & "/Ope")
        Ejecutar(strMaster, "EXEC sp_detach_db @p0", strBD)
        File.Copy(Path.Combine(Path.GetTempPath(), "LorvaToPruebas" & modSvrSql.Split(","c)(1), strBD & ".sqlite"), modPathBD & "/Ope/" & strBD & "_Data.MDF")
        Ejecutar(strMaster, "EXEC sp_attach_db @p0, @p1, @p2", strBD, modPathBD & "\Ope\" & strBD & "_Data.MDF", modPathBD & "\Ope\" & strBD & "_Log.LDF")
        Using frm As New frmFac_ManCierreAnual
            Responder(Sub() frm.Show())
            Assert.Contains(Responder(Sub() frm.IniciarToolStripButton.PerformClick(), "Yes"), Function(m) m.Contains("Listo para trabajar con el año 2027"))
        End Using
        Assert.Equal("BDOpe_MantenimientoTests_2027", modstrBDOpe)
        Dim dat = Ejecutar(modstrcnnBDOpe, "SELECT OpeIfi_00, OpeIfi_05 FROM OpeIfi WHERE OpeIfi_Cve = 'R001'")
        Assert.Equal({150.5D, 0D}, {CDec(dat.Rows(0)(0)), CDec(dat.Rows(0)(1))})
        Assert.Equal(7D, CDec(Ejecutar(strMaster.Replace("master", strBD), "SELECT OpeIfi_05 FROM OpeIfi").Rows(0)(0)))
    End Sub
End Class
