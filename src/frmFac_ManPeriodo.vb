Imports System.Data.SqlClient

''' <summary>
''' Período de operación: el mes elegido se graba en OpePrm_Per del registro "0001" y queda en modMesOpe.
''' </summary>
Public Class frmFac_ManPeriodo

    Private cnnBDOpe As New SqlClient.SqlConnection
    Private cmdOpe As New SqlClient.SqlCommand
    Private strOpe As String

    Private Sub frmFac_ManPeriodo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preselects the stored month, e.g. "3" selects index 2. A value outside 1 to 12 leaves
        ' nothing selected.
        If Val(modMesOpe) >= 1 And Val(modMesOpe) <= 12 Then cmbMes.SelectedIndex = Val(modMesOpe) - 1
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' Without a selected month nothing is saved, and the form stays open.
        If cmbMes.SelectedIndex < 0 Then Exit Sub
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strOpe = "UPDATE OpePrm SET OpePrm_Per = @Per WHERE OpePrm_Cve = @Cve"
            cmdOpe = New SqlClient.SqlCommand(strOpe, cnnBDOpe)
            ' Saves the month as unpadded text, e.g. index 0 becomes "1".
            cmdOpe.Parameters.AddWithValue("@Per", (cmbMes.SelectedIndex + 1).ToString)
            cmdOpe.Parameters.AddWithValue("@Cve", "0001")
            cmdOpe.ExecuteNonQuery()
            ' modMesOpe changes and the form closes only after the UPDATE succeeds. On an error
            ' the message shows, and the form stays open.
            modMesOpe = (cmbMes.SelectedIndex + 1).ToString
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdOpe.Dispose()
            cnnBDOpe.Close()
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
