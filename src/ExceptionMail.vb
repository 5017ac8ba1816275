' Shown modally with an exception, the form captures the screen to a PNG in the startup folder,
' builds a report text from application, company and station details plus the exception text, and
' opens collapsed to the error panel. The chkMail checkbox and btMore each toggle a group box,
' resize the form and restack the detail group under the mail group. Both closing buttons follow
' one path: when mailing is checked, SendMail must succeed before the screenshot is deleted and a
' DialogResult is set. A failed send keeps the dialog open and stores the failure text in
' lastException, which a double-click on the status label displays.
Imports System.Net.Mail
Imports System.IO

Public Class ExceptionMail
    ''' <summary>
    ''' Set only by ShowDialog, attached by SendMail when chkAttachScreenShot is checked, and
    ''' deleted by both closing buttons, so those buttons rely on ShowDialog having run first.
    ''' </summary>
    Dim scrFileName As String
    ''' <summary>
    ''' Stays Nothing until a send fails; each failure overwrites the previous one.
    ''' </summary>
    Dim lastException As String


#Region "Constructors"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' The capture runs before the form is shown, so the image holds the screen at the moment of
    ''' the error rather than this dialog.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal ex As Exception) As DialogResult

        tbFrom.Text = defs.gPosteMailSender
        tbCompany.Text = defs.gCompanyName

        scrFileName = Application.StartupPath & "\ExcScreen.png"


        Call cScreenCapture.CaptureScreenToFile(scrFileName, Imaging.ImageFormat.Png)

        'Hide Error Detail and Mail part:
        Me.gbErrorDetail.Visible = False
        Me.gbMailParam.Visible = False
        Me.lblStatus.Visible = False
        ' The collapsed height is the error panel plus a 5 px margin, and each toggle adds or
        ' subtracts from it.
        Me.ClientSize = New Size(Me.ClientSize.Width, Me.pnlError.Height + 5)

        Me.textException.Text = "Application: " & Application.ProductName & ControlChars.NewLine
        ' The format gives day/month/two-digit year and a 24-hour clock.
        Me.textException.Text &= String.Format("Date: {0:dd/MM/yy HH:mm}", Now) & ControlChars.NewLine
        Me.textException.Text &= "Version: " & Application.ProductVersion & ControlChars.NewLine
        Me.textException.Text &= "Company: " & defs.gCompanyName & ". Code: " & defs.gCompanyCode & ControlChars.NewLine
        Me.textException.Text &= "Poste: " & defs.gPosteName & ControlChars.NewLine
        Me.textException.Text &= ControlChars.NewLine
        Me.textException.Text &= cTools.GetFullExceptionText(ex)
        Return MyBase.ShowDialog()

    End Function


    ''' <summary>
    ''' Collapsing removes the group's own height before the group is placed back under the mail
    ''' group.
    ''' </summary>
    Private Sub ChangeErrorDetailVisibility()

        If Me.gbErrorDetail.Visible Then
            Me.gbErrorDetail.Visible = False
            Me.Height -= gbErrorDetail.Height
            btMore.Text = "Afficher les détails de l'erreur. >>"
        Else
            Me.gbErrorDetail.Visible = True
            Me.Height += 350
            btMore.Text = "<< Cacher les détails de l'erreur."
            tbMsg.Select()
        End If

        ' With the mail group open, the detail group sits 2 px below it; otherwise it takes the
        ' mail group's top.
        If gbMailParam.Visible Then
            Me.gbErrorDetail.Top = gbMailParam.Top + gbMailParam.Height + 2
        Else
            Me.gbErrorDetail.Top = gbMailParam.Top
        End If

    End Sub

    ''' <summary>
    ''' The status label is shown and hidden with the mail group, and the height changes by both of
    ''' their heights, so two toggles restore the size.
    ''' </summary>
    Private Sub ChangeEmailVisibility()

        If Me.gbMailParam.Visible Then
            Me.gbMailParam.Visible = False
            Me.lblStatus.Visible = False
            Me.Height -= gbMailParam.Height + Me.lblStatus.Height
        Else
            Me.gbMailParam.Visible = True
            Me.lblStatus.Visible = True
            Me.Height += gbMailParam.Height + Me.lblStatus.Height
        End If

        ' This is the same stacking rule as in ChangeErrorDetailVisibility, so the detail group
        ' follows whichever group was toggled.
        If gbMailParam.Visible Then
            Me.gbErrorDetail.Top = gbMailParam.Top + gbMailParam.Height + 2
        Else
            Me.gbErrorDetail.Top = gbMailParam.Top
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after Send completes; a blank sender returns False before any status
    ''' change. Exceptions other than these two types propagate after Finally runs.
    ''' </summary>
    Private Function SendMail() As Boolean

        If tbFrom.Text.Trim.Length = 0 Then
            MessageBox.Show("Vous devez entrer une adresse email valide ou un nom de société dans la case de l'expéditeur", "Envoi de message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Me.lblStatus.Text = "Message en cours d'envoi"
        ' Refresh repaints the label now, because Send blocks the UI thread.
        Me.lblStatus.Refresh()
        Me.Cursor = Cursors.WaitCursor
        Dim mail As MailMessage = New MailMessage()
        Try
            With mail
                ' The sender box accepts a company name. Any text that is not an email address
                ' falls back to the fixed support sender, while the raw text still reaches the
                ' subject.
                If cTools.IsEmail(tbFrom.Text.Trim) Then
                    .From = New MailAddress(tbFrom.Text.Trim)
                Else
                    .From = New MailAddress("support@errorreports.example")
                End If

                .To.Add("support@errorreports.example")
                ' For example, company "Sales", subject "Crash" and sender "Shop" give "Sales -
                ' Crash - Shop".
                .Subject = tbCompany.Text.Trim & " - " & tbSubject.Text.Trim & " - " & tbFrom.Text.Trim
                .Priority = System.Net.Mail.MailPriority.Normal
                .IsBodyHtml = False
                .Body = tbMsg.Text & ControlChars.NewLine & ControlChars.NewLine & textException.Text
                If chkAttachScreenShot.Checked Then .Attachments.Add(New Attachment(scrFileName))
            End With

            ' With EnableSsl on port 587, SmtpClient upgrades the connection with STARTTLS.
            Dim smtp = New SmtpClient With {.Port = 587, .Host = defs.gSmtpHost}
            smtp.EnableSsl = True
            smtp.Credentials = New System.Net.NetworkCredential("support@errorreports.example", "SMTP_PASSWORD_PLACEHOLDER")
            smtp.Send(mail)
            Me.lblStatus.Text = "Message envoyé"
            Return True
        Catch SmtpExc As SmtpException
            Me.lblStatus.Text = "ERREUR D'ENVOI: " & SmtpExc.Message
            lastException = cTools.GetFullExceptionText(SmtpExc)
            Return False
        Catch argExc As ArgumentException
            Me.lblStatus.Text = "ERREUR DE PARAMETRE: " & argExc.Message
            lastException = cTools.GetFullExceptionText(argExc)
            Return False
        Finally
            Me.Cursor = Cursors.Default
            ' Released whether the send worked or not, so a failed send leaves the screenshot
            ' free for a retry and its deletion. Under Mono, MailMessage.Dispose leaves the
            ' attachments open, so they are disposed first.
            mail.Attachments.Dispose()
            mail.Dispose()
        End Try

    End Function

#Region "Events"

    Private Sub btTerminate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btTerminate.Click
        ' A failed send returns with no DialogResult, which keeps the dialog open and lets the user
        ' correct the sender or retry. The buttons carry no DialogResult of their own, since under
        ' Mono a button's result closes the dialog before its handler runs.
        If chkMail.Checked AndAlso Not Me.SendMail Then Return
        ' Reached only when mailing is off or the send succeeded, and in both cases the attachment
        ' has already been released.
        File.Delete(scrFileName)
        DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub btRetry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btRetry.Click
        If chkMail.Checked AndAlso Not Me.SendMail Then Return
        File.Delete(scrFileName)
        ' This handler matches btTerminate_Click except for the result, letting the caller choose
        ' between retrying and aborting.
        DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    Private Sub btMore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btMore.Click
        Me.ChangeErrorDetailVisibility()
    End Sub

    Private Sub lblStatus_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStatus.DoubleClick
        ' Shows the status text with the full text of the last send failure.
        SyvozaMessage.Show(lblStatus.Text, lastException, "Detail de l'erreur", SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub chkMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMail.CheckedChanged
        Me.ChangeEmailVisibility()
    End Sub

#End Region
End Class
