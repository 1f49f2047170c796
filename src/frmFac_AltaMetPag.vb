''' <summary>
''' Elige los métodos de pago del comprobante. Recibe en mMetPagDes las claves actuales y, con
''' Aceptar, devuelve ahí las claves marcadas separadas por coma (p. ej. "01,04").
''' </summary>
Public Class frmFac_AltaMetPag
    ''' <summary>
    ''' The first two characters of each entry are the key read back on load and returned on
    ''' Aceptar, so every entry must begin with its two-digit code.
    ''' </summary>
    Private strMetPag() As String = {"01 Efectivo", "02 Cheque nominativo", "03 Transferencia electrónica de fondos",
                                     "04 Tarjeta de crédito", "05 Monedero electrónico", "06 Dinero electrónico",
                                     "08 Vales de despensa", "28 Tarjeta de débito", "29 Tarjeta de servicio", "99 Otros"}

    Private Sub frmFac_AltaMetPag_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Spaces are removed before splitting, so "01, 04" yields 01 and 04, whose entries start
        ' checked.
        Dim strActual() As String = Split(If(mMetPagDes, "").Replace(" ", ""), ",")
        For Each strItem As String In strMetPag
            clbMetPag.Items.Add(strItem, Array.IndexOf(strActual, Mid(strItem, 1, 2)) >= 0)
        Next
        CancelButton = btnCancelar
    End Sub

    Friend Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If clbMetPag.CheckedItems.Count = 0 Then
            Beep()
            MessageBox.Show("Marque al menos un método de pago", "Aviso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim strClaves As New List(Of String)
        For Each strItem As String In clbMetPag.CheckedItems
            strClaves.Add(Mid(strItem, 1, 2))
        Next
        ' Keys follow list order, not the order received: "04,01" left checked returns as "01,04".
        mMetPagDes = String.Join(",", strClaves)
        Close()
    End Sub
End Class
