''' <summary>
''' Settings of the calling program that the dialogs read. The program sets them at start.
''' </summary>
''' <remarks></remarks>
Public Module defs
    ''' <summary>Sender shown in the error report mail</summary>
    Public gPosteMailSender As String
    Public gCompanyName As String
    Public gCompanyCode As String
    Public gPosteName As String

    ''' <summary>Background colour of the dialogs, set when each one loads</summary>
    Public gDialogsBackColor As Color = SystemColors.Control

    ''' <summary>SMTP host that the error report mail is sent through</summary>
    Public gSmtpHost As String = "smtp.gmail.com"
End Module
