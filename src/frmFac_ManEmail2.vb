' Lets the user write one email and send it over SMTP, with an optional PDF and an optional CSV
' attached, to an address they type or look up from a supplier record. Load fills the subject and
' body from program-wide defaults and clears the recipient boxes and attachment labels. The Pdf
' and Csv buttons store the chosen paths in lblPdf and lblCsv, and the send routines read those
' labels back as the attachment list. btnEnviar calls Enviar_Email2 when a PDF is chosen and
' Enviar_Email3 otherwise, and each send routine sets bolEnviado only after SmtpClient.Send
' returns. Other forms can send without showing this form through the shared Enviar_Correo.
Imports System.Data.SqlClient
Imports System.Net.Mail

Public Class frmFac_ManEmail2
    Private claExhibeLogo As New claseExhibeLogo
    Private cnnBDOpeCli As New SqlConnection
    Private cnnBDOpePrv As New SqlConnection
    Private dapCli As New SqlDataAdapter
    Private cmdCli As New SqlCommand
    Private darCli As SqlDataReader
    Private dasCli As New DataSet
    Private strCli As String

    Private dapProveedores As New SqlDataAdapter
    Private cmdProveedores As New SqlCommand
    Private darProveedores As SqlDataReader
    Private dasProveedores As New DataSet
    Private strProveedores As String

    Private strMensaje As String
    Private strAdj As String
    Private strPF As String
    Private strEmail As String
    Private strEmail2 As String

    Private intSel As Integer
    ''' <summary>
    ''' Each send routine recomputes these from mSegSmtp before building the client: only 1 turns
    ''' SSL off, while 0 or any other value turns it on.
    ''' </summary>
    Private intSsl As Integer
    Private bolSsl As Boolean
    Private bolExistePrv As Boolean

    Private imgLogo As Image
    ''' <summary>
    ''' One dialog serves both the PDF and CSV pickers, so each button resets InitialDirectory and
    ''' Filter before showing it; strAdj holds whichever file was picked last.
    ''' </summary>
    Private ofd As New OpenFileDialog
    Private strClave As String = "0001"

    Private Sub frmFac_ManEmail2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Picks the Program Files folder from the environment, using the (x86) variable when the
        ' reported architecture is AMD64 and the plain one otherwise.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        txtAsunto.Text = mAsuEmi.Trim
        txtMensaje.Text = mMsgEmi.Trim

        ' Runs after the subject and body are set and clears only the recipients and attachment
        ' labels, so the default subject and message survive.
        Iniciar_Campos()

        Dim frm As New claseResizeForm
        frm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim x As New claseLogoSierra

        ' The logo and the icon are each wrapped in their own handler, so if either fails to load
        ' the form still opens without that image.
        x.clase_ExhibeLogo()
        'Exhibe Logo
        Try
            PicLogo.Image = x.clase_picLogo1c
        Catch ex As Exception

        End Try
        'Exhibe Icono
        Try
            Me.Icon = x.clase_icon
        Catch ex As Exception

        End Try

        txtPara.Focus()
    End Sub

    Private Sub btnEnviar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnviar.Click
        If Len(txtPara.Text.Trim) > 0 Then
            ErrorProv.SetError(txtPara, "")
            ' Reset before each send because the field keeps True from an earlier success on this
            ' form, which would otherwise show a confirmation after a failed retry.
            bolEnviado = False
            ' A chosen PDF routes to Enviar_Email2, which also adds the CSV if one is set; with no
            ' PDF, Enviar_Email3 sends the text alone, so a CSV picked without a PDF is not
            ' attached.
            If Len(lblPdf.Text.Trim) > 0 Then
                Enviar_Email2()
            Else
                Enviar_Email3()
            End If
            ' The send routines catch and show their own errors; the confirmation appears only
            ' when the server took the message.
            If bolEnviado AndAlso Len(txtCopia.Text.Trim) > 0 Then
                MessageBox.Show("Mensaje enviado a " & txtPara.Text.Trim & vbCr & "Con copia a " & txtCopia.Text.Trim, "Mensaje Enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf bolEnviado Then
                MessageBox.Show("Mensaje enviado a " & txtPara.Text.Trim & ".", "Mensaje Enviado...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            Beep()
            ErrorProv.SetError(txtPara, "Debe indicar un correo electrónico")
        End If

        txtPara.Focus()
    End Sub

    Private Sub btnCli_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCli.Click
        Dim frm As New frmFac_ConsultarProv
        frm.ShowDialog()
        ' An empty key after the dialog closes means no supplier was picked, and the address boxes
        ' keep what they held.
        If modClavePrv = "" Then
            txtPara.Focus()
            Exit Sub
        End If

        ' Leer_Prv leaves strEmail and strEmail2 empty when no row matches or a column can't be
        ' read, so both boxes are then cleared rather than kept.
        Leer_Prv()
        Try
            txtPara.Text = strEmail
        Catch ex As Exception
            txtPara.Text = ""
        End Try
        Try
            txtCopia.Text = strEmail2
        Catch ex As Exception
            txtCopia.Text = ""
        End Try
    End Sub

    Private Sub btnPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPdf.Click
        ofd.InitialDirectory = mPathPdf
        ofd.Filter = "pdf files |*.pdf"
        If ofd.ShowDialog() = DialogResult.OK Then
            strAdj = ofd.FileName
            lblPdf.Text = strAdj.Trim
        End If
    End Sub

    ''' <summary>
    ''' Sends the form's message with the file in lblPdf as its only attachment, using the
    ''' program-wide sender, password, host, port and security settings; Enviar_Correo calls it when
    ''' no second file is given.
    ''' </summary>
    Friend Sub Enviar_Email()
        Cursor.Current = Cursors.WaitCursor
        Dim attachment As System.Net.Mail.Attachment
        Dim smtpserver As New SmtpClient()
        Dim msgCorreo As New MailMessage

        intSsl = mSegSmtp
        Select Case intSsl
            Case Is = 0
                bolSsl = True
            Case Is = 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select
        Try
            ' A file moved, deleted or locked since it was chosen fails here and is reported below.
            attachment = New System.Net.Mail.Attachment(lblPdf.Text.Trim)
            smtpserver.Credentials = New Net.NetworkCredential(mDeEmi, mPswEmi)
            smtpserver.Port = mPtoSmtp
            smtpserver.Host = mSvrSmtp
            smtpserver.EnableSsl = bolSsl ' segurid smtp
            msgCorreo = New MailMessage()
            With msgCorreo
                .From = New MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                If Len(txtCopia.Text.Trim) > 0 Then
                    .CC.Add(txtCopia.Text.Trim)
                End If

                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim
                If Len(lblPdf.Text.Trim) > 0 Then
                    .Attachments.Add(attachment)
                End If
            End With

            ' Send blocks until the server accepts or rejects the message; any exception jumps to
            ' the handler, so bolEnviado keeps its earlier value and the full exception text is
            ' shown.
            smtpserver.Send(msgCorreo)
            bolEnviado = True
            ' Disposing the attachments closes the file streams they opened, so the chosen files
            ' are not left held open by this process after a successful send.
            msgCorreo.Attachments.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like Enviar_Email but adds lblCsv's file as a second attachment when that label is not
    ''' blank; otherwise attachment2 stays Nothing and is never added.
    ''' </summary>
    Friend Sub Enviar_Email2()
        Cursor.Current = Cursors.WaitCursor
        Dim attachment As System.Net.Mail.Attachment
        Dim attachment2 As System.Net.Mail.Attachment = Nothing

        Dim smtpserver As New SmtpClient()
        Dim msgCorreo As New MailMessage

        intSsl = mSegSmtp
        Select Case intSsl
            Case Is = 0
                bolSsl = True
            Case Is = 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select
        Try
            attachment = New System.Net.Mail.Attachment(lblPdf.Text.Trim)
            If Len(lblCsv.Text.Trim) > 0 Then
                attachment2 = New System.Net.Mail.Attachment(lblCsv.Text.Trim)
            End If
            smtpserver.Credentials = New Net.NetworkCredential(mDeEmi, mPswEmi)
            smtpserver.Port = mPtoSmtp
            smtpserver.Host = mSvrSmtp
            smtpserver.EnableSsl = bolSsl ' segurid smtp
            msgCorreo = New MailMessage()
            With msgCorreo
                .From = New MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                If Len(txtCopia.Text.Trim) > 0 Then
                    .CC.Add(txtCopia.Text.Trim)
                End If

                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim
                If Len(lblPdf.Text.Trim) > 0 Then
                    .Attachments.Add(attachment)
                End If
                If Len(lblCsv.Text.Trim) > 0 Then
                    .Attachments.Add(attachment2)
                End If
            End With

            smtpserver.Send(msgCorreo)
            bolEnviado = True
            msgCorreo.Attachments.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Text-only variant: it builds the same client and addresses but adds no attachment, so
    ''' neither label is read.
    ''' </summary>
    Private Sub Enviar_Email3()
        Cursor.Current = Cursors.WaitCursor

        Dim smtpserver As New SmtpClient()
        Dim msgCorreo As New MailMessage

        intSsl = mSegSmtp
        Select Case intSsl
            Case Is = 0
                bolSsl = True
            Case Is = 1
                bolSsl = False
            Case Else
                bolSsl = True
        End Select
        Try
            smtpserver.Credentials = New Net.NetworkCredential(mDeEmi, mPswEmi)
            smtpserver.Port = mPtoSmtp
            smtpserver.Host = mSvrSmtp
            smtpserver.EnableSsl = bolSsl ' segurid smtp
            msgCorreo = New MailMessage()
            With msgCorreo
                .From = New MailAddress(mDeEmi)
                .To.Add(txtPara.Text.Trim)
                If Len(txtCopia.Text.Trim) > 0 Then
                    .CC.Add(txtCopia.Text.Trim)
                End If

                .Subject = txtAsunto.Text.Trim
                .Body = txtMensaje.Text.Trim

            End With


            smtpserver.Send(msgCorreo)
            bolEnviado = True
            msgCorreo.Attachments.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub


    ' Entry point for the forms that mail what they just issued: fills this form's fields and sends
    ' one attachment through Enviar_Email, or two through Enviar_Email2; True once the server took it.
    Friend bolEnviado As Boolean
    ''' <summary>
    ''' The form is only constructed here, never shown, so its Load handler does not run: the passed
    ''' values are neither replaced by the default subject nor cleared by Iniciar_Campos, and Using
    ''' disposes the form once bolEnviado has been read.
    ''' </summary>
    Friend Shared Function Enviar_Correo(ByVal strPara As String, ByVal strCopia As String, ByVal strAsu As String, ByVal strMsg As String, ByVal strAdj As String, Optional ByVal strAdj2 As String = "") As Boolean
        Using frm As New frmFac_ManEmail2
            frm.txtPara.Text = strPara : frm.txtCopia.Text = strCopia
            frm.txtAsunto.Text = strAsu : frm.txtMensaje.Text = strMsg
            frm.lblPdf.Text = strAdj : frm.lblCsv.Text = strAdj2
            If Len(strAdj2) > 0 Then frm.Enviar_Email2() Else frm.Enviar_Email()
            Return frm.bolEnviado
        End Using
    End Function

    ''' <summary>
    ''' Looks up the supplier whose key is in modClavePrv and copies its main and copy addresses
    ''' into strEmail and strEmail2; bolExistePrv becomes True only when a row was read.
    ''' </summary>
    Private Sub Leer_Prv()
        Try
            bolExistePrv = False
            strEmail = ""
            strEmail2 = ""
            cnnBDOpePrv.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrv.Open()
            strProveedores = "SELECT * FROM OpePrv WHERE OpePrv_Cve = @Cve"
            cmdProveedores = New SqlCommand(strProveedores, cnnBDOpePrv)
            ' The key goes in as a query parameter after PreparaStr trims it, so a blank key is
            ' sent as NULL.
            cmdProveedores.Parameters.AddWithValue("@Cve", PreparaStr(modClavePrv))
            dapProveedores.SelectCommand = New SqlCommand(strProveedores, cnnBDOpePrv)
            dapProveedores.SelectCommand.Parameters.AddWithValue("@Cve", PreparaStr(modClavePrv))
            darProveedores = cmdProveedores.ExecuteReader()
            If darProveedores.HasRows Then
                If darProveedores.Read() Then
                    Try
                        ' Columns are read by position, 9 for the main address and 28 for the copy
                        ' address, so this depends on the column order SELECT * returns for
                        ' OpePrv; a NULL or non-text value throws in GetString and becomes an
                        ' empty string.
                        strEmail = darProveedores.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    Try
                        strEmail2 = darProveedores.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try

                    bolExistePrv = True
                End If
            End If
        Catch ex As Exception
            ' Connection or query errors are only shown as a message, and the addresses stay empty
            ' because they were cleared first.
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' This cleanup runs whether or not the lookup failed; the null check covers a failure
            ' that happens before any reader has been assigned.
            cmdProveedores.Dispose()
            dapProveedores.Dispose()
            If darProveedores IsNot Nothing Then darProveedores.Close()
            cnnBDOpePrv.Close()
            cnnBDOpePrv.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Client counterpart of Leer_Prv, with the same query shape and column positions against
    ''' OpeCli keyed by modClaveCli, but it sets no found flag.
    ''' </summary>
    Private Sub Leer_Cli()
        Try
            strEmail = ""
            strEmail2 = ""

            cnnBDOpeCli.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCli.Open()
            strCli = "SELECT * FROM OpeCli WHERE OpeCli_Cve = @Cve"
            cmdCli = New SqlCommand(strCli, cnnBDOpeCli)
            cmdCli.Parameters.AddWithValue("@Cve", PreparaStr(modClaveCli))
            dapCli.SelectCommand = New SqlCommand(strCli, cnnBDOpeCli)
            dapCli.SelectCommand.Parameters.AddWithValue("@Cve", PreparaStr(modClaveCli))
            darCli = cmdCli.ExecuteReader()
            If darCli.HasRows Then
                If darCli.Read() Then
                    Try
                        strEmail = darCli.GetString(9).Trim
                    Catch ex As Exception
                        strEmail = ""
                    End Try
                    Try
                        strEmail2 = darCli.GetString(28).Trim
                    Catch ex As Exception
                        strEmail2 = ""
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCli.Dispose()
            dapCli.Dispose()
            darCli.Close()
            cnnBDOpeCli.Close()
            cnnBDOpeCli.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Turns a key into a parameter value: "  P01 " becomes "P01", and a blank or all-space string
    ''' becomes DBNull.Value, so the parameter is sent as NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If
    End Function

    ''' <summary>
    ''' Clears the recipients and attachments only; the subject and message text stay as typed.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Iniciar_Campos()
    End Sub
    Private Sub Iniciar_Campos()
        txtPara.Text = ""
        txtCopia.Text = ""
        lblPdf.Text = ""
        lblCsv.Text = ""

    End Sub

    Private Sub btnCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCsv.Click
        ' The CSV picker starts in mPathDocTrf rather than the PDF folder that btnPdf uses.
        ofd.InitialDirectory = mPathDocTrf
        ofd.Filter = "csv files |*.csv"
        If ofd.ShowDialog() = DialogResult.OK Then
            strAdj = ofd.FileName
            lblCsv.Text = strAdj.Trim
        End If
    End Sub

End Class
