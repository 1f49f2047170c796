''' <summary>
''' Calcula el tipo de cambio de un pago: importe en pesos entre importe en dólares. Con Aceptar lo
''' deja en mTcaCal, que el recibo de pago pasa a su tipo de cambio.
''' </summary>
Public Class frmFac_CalcularTca

    Private Sub frmFac_CalcularTca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CancelButton = btnCancelar
    End Sub

    Private Sub Importes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtImpPes.TextChanged, txtImpDls.TextChanged
        Dim decTca As Decimal = Calcular_Tca()
        lblTca.Text = If(decTca = 0, "", Format(decTca, "###0.000000"))
    End Sub

    ''' <summary>0 cuando algún importe falta, no es número o el de dólares es cero.</summary>
    Friend Function Calcular_Tca() As Decimal
        If Not IsNumeric(txtImpPes.Text) OrElse Not IsNumeric(txtImpDls.Text) OrElse CDec(txtImpDls.Text) = 0 Then Return 0
        Return Math.Round(CDec(txtImpPes.Text) / CDec(txtImpDls.Text), 6)
    End Function

    Friend Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim decTca As Decimal = Calcular_Tca()
        If decTca <= 0 Then
            Beep()
            ErrorProv.SetError(txtImpDls, "Capture ambos importes (el de dólares mayor a cero)")
            Exit Sub
        End If
        mTcaCal = Format(decTca, "###0.000000")
        Close()
    End Sub
End Class
