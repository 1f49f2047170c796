''' <summary>
''' Closing splash form that shuts itself after a tick count or on a click or key press. Load
''' enables Timer1, and each tick increments intI. The form closes once intI exceeds the Interval
''' value, so a tick count is compared with a millisecond setting: with an interval of 100 it closes
''' on the 101st tick, about ten seconds. Clicks on the wired labels, pictures and group boxes, or
''' any key press, close it early.
''' </summary>
Public Class frmFac_Fin
    Dim intI As Integer = 0

    Private Sub frmFac_Fin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        intI += 1
        If intI > Timer1.Interval Then
            Timer1.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Me.Close()
    End Sub

    Private Sub PicSierra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSierra.Click
        Me.Close()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Me.Close()
    End Sub


    Private Sub PicLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicLogo.Click
        Me.Close()
    End Sub

    Private Sub GroupBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Click
        Me.Close()
    End Sub

    Private Sub GroupBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Click
        Me.Close()
    End Sub

    Private Sub frmRfc_Fin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Me.Close()
    End Sub

End Class
