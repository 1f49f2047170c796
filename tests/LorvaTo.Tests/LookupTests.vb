Imports System.IO
Imports System.Reflection

Public Class LookupTests
    ''' <summary>
    ''' Raises KeyDown through reflection like LookupDbTests.Tecla, as a private copy for this
    ''' class.
    ''' </summary>
    Private Shared Sub Tecla(ByVal ctlDes As Control, ByVal keyTec As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlDes, New Object() {New KeyEventArgs(keyTec)})
    End Sub

    ''' <summary>
    ''' Builds a new GUID-named temp folder holding two SPEI XML files. The files differ only in
    ''' tracking key and concept, so each run starts from its own two rows.
    ''' </summary>
    Private Shared Function CarpetaSpei() As String
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "spei" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strDir)
        For Each strRas As String In New String() {"RAS111", "RAS222"}
            File.WriteAllText(Path.Combine(strDir, strRas & ".xml"), "<SPEI_Tercero FechaOperacion=""2026-03-05"" ClaveRastreo=""" & strRas & """ numeroCertificado=""CER"" cadenaCDA=""||CAD||"" sello=""SEL"">" &
                "<Beneficiario BancoReceptor=""BANREC"" Nombre=""B"" Cuenta=""CTAREC"" RFC=""RFCREC"" Concepto=""PAGO " & strRas & """ MontoPago=""150.50""/>" &
                "<Ordenante BancoEmisor=""BANEMI"" Nombre=""O"" Cuenta=""CTAEMI"" RFC=""RFCEMI""/></SPEI_Tercero>")
        Next
        Return strDir
    End Function

    <Fact>
    Public Sub PickingATransferFillsTheValuesTheReceiptReads()
        modStaRep = 0
        Using frm As New frmFac_ConsultarSpei With {.strPath = CarpetaSpei()}
            frm.Show()
            ' One row per XML file in the folder.
            Assert.Equal(2, CInt(frm.lblReg.Text))
            ' The filter searches every column; Enter in the box picks the one row left.
            frm.txtNombre.Text = "RAS222"
            Assert.Equal("1", frm.lblReg.Text)
            Tecla(frm.txtNombre, Keys.Return)
            ' mBolSalir False marks that a pick was made rather than an exit.
            Assert.False(mBolSalir)
            Assert.Equal("RAS222.xml", mFile)
            Assert.Equal("RAS222", mstrSpei)
            Assert.Equal(New Date(2026, 3, 5), mdatFecSpei)
            Assert.Equal({"BANEMI", "RFCEMI", "CTAEMI", "BANREC", "RFCREC", "CTAREC", "150.50", "||CAD||"},
                         {mstrBcoEmi, mstrRfcEmi, mstrCtaEmi, mstrBcoRec, mstrRfcRec, mstrCtaRec, mstrImp, mstrCadPag})
            Assert.False(frm.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EscapeOrReportModeLeavesNothingPicked()
        ' Reset first, so only the Escape below can turn it True.
        mBolSalir = False
        Using frm As New frmFac_ConsultarSpei With {.strPath = CarpetaSpei()}
            frm.Show()
            Tecla(frm, Keys.Escape)
            Assert.False(frm.Visible)
            Assert.True(mBolSalir)
        End Using
        ' With modStaRep = 1 (Reportes > Catálogos) Enter and double-click pick nothing.
        modStaRep = 1
        Try
            Using frm As New frmFac_ConsultarSpei With {.strPath = CarpetaSpei()}
                frm.Show()
                ' In report mode Enter is ignored. The form stays visible, and mBolSalir keeps the
                ' True left by the Escape above.
                Tecla(frm.grdCat, Keys.Return)
                Assert.True(frm.Visible)
                Assert.True(mBolSalir)
            End Using
        Finally
            modStaRep = 0
        End Try
    End Sub

    <Fact>
    Public Sub CostOfSalesIsStartPlusPurchasesLessEndAgainstSales()
        ' Cost of sales is 100 + 80 − 30 = 150 against sales of 200, giving 75.00 %. Setting the
        ' text boxes alone recomputes the result.
        Using frm As New frmFac_ConsultarCostoVenta
            mdecFac = 200
            frm.txtInvIni.Text = "100"
            frm.txtCom.Text = "80"
            frm.txtInvFin.Text = "30"
            Assert.Equal(150D, mdecCto)
            Assert.Equal("75.00 %", mstrPor)
            ' With zero sales the percentage is 0.00 % rather than a division by zero. No text
            ' changes here, so Calcula is called directly.
            mdecFac = 0
            frm.Calcula()
            Assert.Equal("0.00 %", mstrPor)
        End Using
    End Sub
End Class
