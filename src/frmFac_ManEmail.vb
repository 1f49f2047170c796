''' <summary>
''' Servidor SMTP, emisor y mensaje de los correos (OpePrm "0001", columnas 94 a 101). Al guardar
''' actualiza también los valores de Module1 que usa el envío (frmFac_ManEmail2).
''' </summary>
Public Class frmFac_ManEmail
    Private strCols() As String = {"OpePrm_SvrSmtp", "OpePrm_CveSmtp", "OpePrm_SegSmtp", "OpePrm_PtoSmtp", "OpePrm_DeEmi", "OpePrm_PswEmi", "OpePrm_AsuEmi", "OpePrm_MsgEmi"}
    Private lblSeg As New Label

    Private Sub frmFac_ManEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CancelButton = btnCancelar
        Cat_Leer(modstrcnnBDOpe, "OpePrm", "OpePrm_Cve", "0001", strCols, Campos)
        ' "1" quita SSL; "0" o cualquier otro valor lo deja, como en el envío.
        chkSegSmtp.Checked = lblSeg.Text.Trim <> "1"
        If txtPtoSmtp.Text = "" Then txtPtoSmtp.Text = "587"
    End Sub

    Private Function Campos() As Control()
        Return New Control() {txtSvrSmtp, txtCveSmtp, lblSeg, txtPtoSmtp, txtDeEmi, txtPswEmi, txtAsuEmi, txtMsgEmi}
    End Function

    Friend Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If Not Cat_Requeridos(ErrorProv, txtSvrSmtp, txtPtoSmtp, txtDeEmi) Then Exit Sub
        If Not IsNumeric(txtPtoSmtp.Text) Then ErrorProv.SetError(txtPtoSmtp, "Sólo números") : Exit Sub
        lblSeg.Text = If(chkSegSmtp.Checked, "0", "1")
        If Cat_Grabar(modstrcnnBDOpe, "OpePrm", "OpePrm_Cve", "0001", strCols, Campos, True) Then
            mSvrSmtp = txtSvrSmtp.Text.Trim
            mCveSmtp = txtCveSmtp.Text.Trim
            mSegSmtp = lblSeg.Text
            mPtoSmtp = txtPtoSmtp.Text.Trim
            mDeEmi = txtDeEmi.Text.Trim
            mPswEmi = txtPswEmi.Text.Trim
            mAsuEmi = txtAsuEmi.Text.Trim
            mMsgEmi = txtMsgEmi.Text.Trim
            strTipo = "M"
            strActividad = "Modificación: Servidor SMTP, " & mSvrSmtp & ", " & mDeEmi
            Registra_seguridad()
            Beep()
            Close()
        End If
    End Sub
End Class
