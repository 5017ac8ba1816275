''' <summary>
''' Helpers shared by the dialogs and controls
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class cTools
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Type, message and stack trace of the exception, then of each inner exception
    ''' </summary>
    Public Shared Function GetFullExceptionText(ByVal ex As Exception) As String
        Dim text As New System.Text.StringBuilder
        While ex IsNot Nothing
            text.AppendLine(ex.GetType().FullName & ": " & ex.Message)
            text.AppendLine(ex.StackTrace)
            ex = ex.InnerException
            If ex IsNot Nothing Then text.AppendLine("--- Inner exception ---")
        End While
        Return text.ToString
    End Function

    Public Shared Function IsEmail(ByVal text As String) As Boolean
        If Not System.Text.RegularExpressions.Regex.IsMatch(text, "^[^@\s]+@[^@\s]+\.[^@\s]+$") Then Return False
        ' Only what MailAddress takes as this very address, so a stray ";" or "," is refused.
        Try
            Return New System.Net.Mail.MailAddress(text).Address = text
        Catch ex As FormatException
            Return False
        End Try
    End Function

    Public Shared Function GetIcon(ByVal img As Bitmap) As Icon
        Return Icon.FromHandle(img.GetHicon())
    End Function

    Public Shared Function FirstDayOfMonth(ByVal d As Date) As Date
        Return New Date(d.Year, d.Month, 1)
    End Function

    Public Shared Function LastDayOfMonth(ByVal d As Date) As Date
        Return FirstDayOfMonth(d).AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' The Program Files folder, ending with a separator
    ''' </summary>
    Public Shared Function GetProgramFilesDir() As String
        Dim dir As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        If Not dir.EndsWith(System.IO.Path.DirectorySeparatorChar) Then dir &= System.IO.Path.DirectorySeparatorChar
        Return dir
    End Function
End Class
