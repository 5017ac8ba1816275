''' <summary>
''' Tests two error dialogs: ExceptionSQL, whose report text sits behind a More button, and
''' ExceptionMail, which can also mail the report with a screenshot. The mail tests set the defs
''' globals the dialog reads, start a local SMTP server process that writes each received message to
''' a fresh folder, and read that one file back. In each test a UI.When handler plays the user while
''' ShowDialog blocks and ends on the button whose DialogResult is checked.
''' </summary>
Public Class ExceptionSqlTests
    <Fact>
    Sub TheReportShowsBehindMoreAndRetryComesBack()
        Dim seen As New List(Of String)
        Using dialog As New ExceptionSQL
            UI.When(Of ExceptionSQL)(Sub(f)
                                         ' Closed, the details are hidden and the form is as tall
                                         ' as the error panel; More is expected to show them,
                                         ' switch its text to << and grow the form by over 100
                                         ' pixels.
                                         seen.Add(f.textException.Visible & " " & (f.ClientSize.Height = f.pnlError.Height))
                                         f.btMore.PerformClick()
                                         seen.Add(f.textException.Visible & " " & f.btMore.Text & " " & (f.ClientSize.Height > f.pnlError.Height + 100))
                                         seen.Add(f.textException.Text)
                                         f.btMore.PerformClick()
                                         seen.Add(f.textException.Visible & " " & f.btMore.Text)
                                         f.btRetry.PerformClick()
                                     End Sub)
            Assert.Equal(DialogResult.Retry, dialog.ShowDialog(New InvalidOperationException("requête", New TimeoutException("délai"))))
        End Using
        Assert.Equal("False True", seen(0))
        Assert.Equal("True << True", seen(1))
        ' The report is expected to open with the application and version lines and a blank line,
        ' then give type and message of the outer and inner exceptions.
        Assert.Matches("^Application: .+\r\nVersion: .+\r\n\r\nSystem.InvalidOperationException: requête", seen(2))
        Assert.Contains("System.TimeoutException: délai", seen(2))
        Assert.Equal("False >>", seen(3))
    End Sub
End Class

Public Class ExceptionMailTests
    Private ReadOnly screenshot As String = Path.Combine(Application.StartupPath, "ExcScreen.png")

    Sub New()
        ' Any server certificate is accepted because the local server signs its own for STARTTLS;
        ' the defs values feed the sender, subject and header checked below.
        Net.ServicePointManager.ServerCertificateValidationCallback = Function() True
        defs.gSmtpHost = "localhost"
        defs.gPosteMailSender = "poste12@client.example"
        defs.gCompanyName = "ACME"
        defs.gCompanyCode = "A1"
        defs.gPosteName = "Caisse 2"
    End Sub

    ''' <summary>Starts the SMTP stand-in on this machine, writing into a new folder.</summary>
    Private Shared Function StartServer(folder As String) As Process
        ' The server project is found four folders up from the test assembly and run from its
        ' build output, so it must be built first.
        Dim stub As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(New Uri(GetType(ExceptionMailTests).Assembly.CodeBase).LocalPath), "..", "..", "..", "..", "stubs", "SmtpStandIn"))
        Dim info As New ProcessStartInfo("dotnet", """" & Path.Combine(stub, "bin", "Debug", "net10.0", "SmtpStandIn.dll") & """ """ & folder & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        info.EnvironmentVariables("OPENSSL_CONF") = Path.Combine(stub, "openssl.cnf")
        Dim server As Process = Process.Start(info)
        ' Reading the first output line waits until the server has printed that it listens, so the
        ' dialog cannot send too early.
        server.StandardOutput.ReadLine()
        Return server
    End Function

    ''' <summary>Shows the report of ex with the stand-in running; the steps end on Réessayer. Returns the one message sent.</summary>
    Private Shared Function SendReport(ex As Exception, steps As Action(Of ExceptionMail)) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Using server As Process = StartServer(folder), dialog As New ExceptionMail
            Try
                UI.When(Of ExceptionMail)(steps)
                Assert.Equal(DialogResult.Retry, dialog.ShowDialog(ex))
            Finally
                server.Kill()
            End Try
        End Using
        ' Single fails unless exactly one message file arrived; removing = before CRLF joins
        ' quoted-printable soft line breaks so long lines can be searched whole.
        Return File.ReadAllText(Directory.GetFiles(folder).Single).Replace("=" & vbCrLf, "")
    End Function

    <Fact>
    Sub TheTypedReportReachesSupportWithItsScreenshot()
        Dim seen As New List(Of String)
        Dim mail As String = SendReport(New InvalidOperationException("externe", New IOException("interne")),
                                        Sub(f)
                                            seen.Add(String.Join(" ", File.Exists(screenshot), f.gbMailParam.Visible, f.gbErrorDetail.Visible, f.ClientSize.Height = f.pnlError.Height + 5))
                                            f.chkMail.Checked = True
                                            f.btMore.PerformClick()
                                            ' Checking mail then More is expected to stack the
                                            ' mail box, the details and the status label from top
                                            ' to bottom.
                                            seen.Add(String.Join(" ", f.gbMailParam.Visible, f.gbErrorDetail.Visible, f.gbErrorDetail.Top > f.gbMailParam.Bottom, f.lblStatus.Top >= f.gbErrorDetail.Bottom))
                                            seen.Add(f.textException.Text)
                                            f.chkAttachScreenShot.Checked = True
                                            f.tbSubject.Text = "Plantage"
                                            UI.Click(f.tbMsg, New Drawing.Point(5, 5))
                                            UI.Type("La caisse est bloquee")
                                            f.btRetry.PerformClick()
                                        End Sub)
        Assert.Equal("True False False True", seen(0))
        Assert.Equal("True True True True", seen(1))
        ' The mail report's header adds date, company, code and station to the SQL dialog's lines.
        Assert.Matches("^Application: .+\r\nDate: \d\d/\d\d/\d\d \d\d:\d\d\r\nVersion: .+\r\nCompany: ACME. Code: A1\r\nPoste: Caisse 2\r\n\r\nSystem.InvalidOperationException: externe", seen(2))
        Assert.Contains("System.IO.IOException: interne", seen(2))
        ' A successful send is expected to remove the screenshot after attaching it.
        Assert.False(File.Exists(screenshot))
        Assert.Contains("From: poste12@client.example", mail)
        Assert.Contains("To: support@errorreports.example", mail)
        Assert.Contains("Subject: ACME - Plantage - poste12@client.example", mail)
        Assert.Contains("La caisse est bloquee", mail)
        Assert.Contains("Company: ACME. Code: A1", mail)
        Assert.Contains("filename=ExcScreen.png", mail)
    End Sub

    <Fact>
    Sub ASenderThatIsNotOneAddressSendsFromSupport()
        Dim mail As String = SendReport(New Exception("panne"), Sub(f)
                                                                    f.chkMail.Checked = True
                                                                    ' With a trailing semicolon, the sender is expected
                                                                    ' to be refused as a From address, yet the typed
                                                                    ' text still ends the subject.
                                                                    f.tbFrom.Text = "caisse03@boulangerie-dupont.example;"
                                                                    f.btRetry.PerformClick()
                                                                End Sub)
        Assert.Contains("From: support@errorreports.example", mail)
        Assert.Contains(" - caisse03@boulangerie-dupont.example;", mail)
    End Sub

    <Fact>
    Sub AFailedSendKeepsTheDialogOpenWithItsError()
        Dim seen As New List(Of String)
        Using dialog As New ExceptionMail
            ' The platform's message box is matched by its form class name, the library's own by
            ' its type; each handler reads it and closes it.
            UI.When(Function(f) f.GetType.Name = "MessageBoxForm", Sub(f)
                                                                    seen.Add(f.Text)
                                                                    f.Close()
                                                                End Sub)
            UI.When(Of frmMessageBox)(Sub(f)
                                          seen.Add(f.lblMessage.Text.Split(ChrW(10))(0).Trim)
                                          f.bt2.PerformClick()
                                      End Sub)
            UI.When(Of ExceptionMail)(Sub(f)
                                          f.chkMail.Checked = True
                                          ' A blank sender is expected to raise the plain message
                                          ' box; a sender that is no address then fails to send,
                                          ' and the dialog must stay visible with ERREUR D'ENVOI
                                          ' in its status.
                                          f.tbFrom.Text = " "
                                          f.btTerminate.PerformClick()
                                          f.tbFrom.Text = "Boutique du port"
                                          f.chkAttachScreenShot.Checked = True
                                          f.btTerminate.PerformClick()
                                          seen.Add(f.Visible & " " & f.lblStatus.Text)
                                          ' The screenshot stays for a retry, and no stream of the failed send holds it.
                                          Try
                                              ' FileShare.None fails while any handle is open; the
                                              ' IOException message would then come before the
                                              ' status text in seen and break the final check.
                                              File.Open(screenshot, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()
                                          Catch ex As IOException
                                              seen.Add(ex.Message)
                                          End Try
                                          ' A double click on the status is expected to show the
                                          ' full error in the library's message box, its first
                                          ' line equal to the status text.
                                          UI.Click(f.lblStatus, New Drawing.Point(5, 5), 2)
                                      End Sub,
                                      Sub(f)
                                          f.chkMail.Checked = False
                                          f.btTerminate.PerformClick()
                                      End Sub)
            Assert.Equal(DialogResult.Abort, dialog.ShowDialog(New Exception("panne")))
        End Using
        Assert.Equal("Envoi de message", seen(0))
        Assert.StartsWith("True ERREUR D'ENVOI: ", seen(1))
        Assert.Equal(seen(1).Substring(5), seen(2))
        ' The screenshot is expected to be removed on closing even though no send succeeded.
        Assert.False(File.Exists(screenshot))
    End Sub
End Class
