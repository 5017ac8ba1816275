' Stand-in for the mail provider that ExceptionMail sends its reports through, which can't be
' reached here: an SMTP server on port 587 of this machine, offering STARTTLS with a certificate it
' makes itself, that writes each message it receives, whole, into the folder named on its command
' line. The SmtpServer package speaks the protocol.
Imports System.Buffers
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports SmtpServer
Imports SmtpServer.Protocol
Imports SmtpServer.Storage

Module Program
    Function Main(args As String()) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: SmtpStandIn <folder for the messages>")
            Return 2
        End If
        Directory.CreateDirectory(args(0))
        Dim options = New SmtpServerOptionsBuilder().ServerName("localhost").
            Endpoint(Sub(b) b.Endpoint(New IPEndPoint(IPAddress.Loopback, 587)).Certificate(MakeCertificate()).SupportedSslProtocols(Authentication.SslProtocols.Tls Or Authentication.SslProtocols.Tls11 Or Authentication.SslProtocols.Tls12)).Build()
        Dim services As New ComponentModel.ServiceProvider()
        services.Add(New FolderStore(args(0)))
        Dim server As New Global.SmtpServer.SmtpServer(options, services)
        Dim running As Task = server.StartAsync(CancellationToken.None)
        Console.WriteLine("listening on 127.0.0.1:587")
        running.Wait()
        Return 0
    End Function

    Private Function MakeCertificate() As X509Certificate2
        Using key As RSA = RSA.Create(2048)
            Dim request As New CertificateRequest("CN=localhost", key, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
            Using cert As X509Certificate2 = request.CreateSelfSigned(DateTimeOffset.Now.AddDays(-1), DateTimeOffset.Now.AddYears(1))
                Return X509CertificateLoader.LoadPkcs12(cert.Export(X509ContentType.Pfx), Nothing)
            End Using
        End Using
    End Function
End Module

''' <summary>Writes each message, as received, into a file of its own.</summary>
Class FolderStore
    Inherits MessageStore

    Private ReadOnly folder As String

    Sub New(folder As String)
        Me.folder = folder
    End Sub

    Public Overrides Async Function SaveAsync(context As ISessionContext, transaction As IMessageTransaction, buffer As ReadOnlySequence(Of Byte), cancellationToken As CancellationToken) As Task(Of SmtpResponse)
        Await File.WriteAllBytesAsync(Path.Combine(folder, Guid.NewGuid().ToString("N") & ".eml"), buffer.ToArray(), cancellationToken)
        Return SmtpResponse.Ok
    End Function
End Class
