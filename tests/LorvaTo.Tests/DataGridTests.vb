Public Class DataGridTests
    Sub New()
        Conectar()
        modClaveUsuarioAcceso = "0001" : modNombreUsuarioAcceso = "Ana Ruiz" : modCliPub = "00000"
    End Sub

    <Fact>
    Public Sub ReporteConRejillaVaciaRecibeElFocoYTeclas()
        ' The group consumption report (modRep 22) hides the name frame, so the empty grid takes the first focus.
        mRecEle = 0 : modTip = 0 : mRep = 0 : modRep = 22 : modStaRep = 1
        Using frm As New frmFac_ConsultarFacturas
            Assert.Empty(Responder(Sub() frm.Show()))
            Assert.Equal(0, CType(frm.grdCdx.DataSource, DataView).Count)
            Dim msg = Message.Create(frm.grdCdx.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
            Assert.Empty(Responder(Sub() frm.grdCdx.PreProcessMessage(msg)))
        End Using
    End Sub

    <Fact>
    Public Sub SinRenglonesElRenglonActualEsMenosUno()
        ' Load filters the purchases; with none, CurrentRowIndex is -1 and the grid is not positioned.
        modRep = 0 : modTip = 0 ' as frmFac_AltaSeries sets them (Load selects type modTip)
        Using frm As New frmFac_ConsultarFacComp
            Assert.Empty(Responder(Sub() frm.Show()))
            Assert.Equal(0, CType(frm.grdDoc.DataSource, DataView).Count)
            Assert.Equal(-1, frm.grdDoc.CurrentRowIndex)
        End Using
    End Sub
End Class
