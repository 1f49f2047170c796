Imports LorvaTo

Public Class CatalogTests
    ' A save with an empty key is refused by the form's own save routine before any SQL runs.
    <Fact>
    Public Sub SaveWithEmptyKeyIsRefused()
        ' Each case holds the form, its save routine, the control that must be filled, and the
        ' form's ErrorProvider. For the quotation form, the required control is the client box.
        Dim casos As New List(Of Tuple(Of Form, Action, Control, ErrorProvider))
        Dim fAge As New frmFac_AltaAgente : casos.Add(Tuple.Create(Of Form, Action, Control, ErrorProvider)(fAge, AddressOf fAge.Proceso_grabar, fAge.txtCve, fAge.ErrorProv))
        Dim fCli As New frmFac_AltaClientes : casos.Add(Tuple.Create(Of Form, Action, Control, ErrorProvider)(fCli, AddressOf fCli.Proceso_grabar, fCli.txtCve, fCli.ErrorProv))
        Dim fIns As New frmFac_AltaInsMp : casos.Add(Tuple.Create(Of Form, Action, Control, ErrorProvider)(fIns, AddressOf fIns.Proceso_grabar, fIns.txtCve, fIns.ErrorProv))
        Dim fSel As New frmFac_AltaSel2 : casos.Add(Tuple.Create(Of Form, Action, Control, ErrorProvider)(fSel, AddressOf fSel.Proceso_grabar, fSel.txtCve, fSel.ErrorProv))
        Dim fPre As New frmFac_Presupuesto : casos.Add(Tuple.Create(Of Form, Action, Control, ErrorProvider)(fPre, AddressOf fPre.Proceso_grabar, fPre.txtCli, fPre.ErrorProv))
        For Each caso In casos
            ' The forms are never shown, so each save routine runs with every box empty. The error
            ' text is then read from the provider for the key control, and the form is disposed.
            caso.Item2.Invoke()
            Assert.Equal("Este campo requiere información", caso.Item4.GetError(caso.Item3))
            caso.Item1.Dispose()
        Next
    End Sub

    ' The accounting group of an item is the position of the only "1" in its 100-character vector.
    <Fact>
    Public Sub AccountingGroupVectorMarksTheGroupPosition()
        ' "003" gives a 100-character string whose third character is its only "1" (InStr counts
        ' from 1). A group past 100, such as "101", gives an empty string.
        Dim strVec As String = frmFac_AsignarGpo.Vector_DelGrupo("003")
        Assert.Equal(100, strVec.Length)
        Assert.Equal(3, InStr(strVec, "1"))
        Assert.Equal(1, strVec.Count(Function(c) c = "1"c))
        Assert.Equal("", frmFac_AsignarGpo.Vector_DelGrupo("101"))
    End Sub

    <Fact>
    Public Sub ExchangeRateIsPesosOverDollarsAndIsReturnedInModule1()
        Using frm As New frmFac_CalcularTca
            ' 1850 pesos over 100 dollars is 18.5, and mTcaCal holds it with six decimals. A zero
            ' dollar amount makes Calcular_Tca return 0 instead of dividing.
            frm.txtImpPes.Text = "1850"
            frm.txtImpDls.Text = "100"
            frm.btnAceptar_Click(Nothing, EventArgs.Empty)
            Assert.Equal("18.500000", mTcaCal)
            frm.txtImpDls.Text = "0"
            Assert.Equal(0D, frm.Calcular_Tca())
        End Using
    End Sub

    <Fact>
    Public Sub PaymentMethodsComeBackAsCommaSeparatedCodes()
        ' The codes already chosen come in through mMetPagDes, so "04" pre-checks its item.
        ' Checking item 0 as well returns both codes, joined by commas in list order.
        mMetPagDes = "04"
        Using frm As New frmFac_AltaMetPag
            frm.Show()
            Assert.Equal({"04 Tarjeta de crédito"}, frm.clbMetPag.CheckedItems.Cast(Of String).ToArray)
            frm.clbMetPag.SetItemChecked(0, True)
            frm.btnAceptar_Click(Nothing, EventArgs.Empty)
        End Using
        Assert.Equal("01,04", mMetPagDes)
    End Sub
End Class
