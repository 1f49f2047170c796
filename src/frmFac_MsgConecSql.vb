' Shows this form with the caller's status message, painted at once.
Option Strict Off
Option Explicit On

Public Class frmFac_MsgConecSql
    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        Show()
        ' Processes pending window messages so the new text paints before returning.
        Windows.Forms.Application.DoEvents()
    End Sub
End Class
