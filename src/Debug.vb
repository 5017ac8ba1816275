' Routes log messages to the console, to a file, or to both, through shared static state. Every
' public LogHelper write funnels into InternalWriteLine, which drops Debug lines unless enabled.
' It then adds a gravity prefix, an optional timestamp and exception details, and passes the same
' text to ConsoleLogHelper and FileLogHelper. FileLogHelper.FilePath must be assigned before
' SetLogOutputs can switch file output on.
Imports System.IO
Public NotInheritable Class LogHelper
    ''' <summary>
    ''' Index 0 is the console switch and index 1 the file switch, so console output starts on and
    ''' file output off; the private setters leave SetLogOutputs as the only outside way to change
    ''' them.
    ''' </summary>
    Private Shared ReadOnly LogOutputs() As Boolean = {True, False}

    Friend Shared Property LogOutputConsole As Boolean
        Get
            Return LogOutputs(0)
        End Get
        Private Set(value As Boolean)
            LogOutputs(0) = value
        End Set
    End Property
    Friend Shared Property LogOutputFile As Boolean
        Get
            Return LogOutputs(1)
        End Get
        Private Set(value As Boolean)
            LogOutputs(1) = value
        End Set
    End Property


    Private Sub New()
    End Sub

    Private Shared m_LogTime As Boolean
    Public Shared Property LogTime As Boolean
        Get
            Return m_LogTime
        End Get
        Set(value As Boolean)
            m_LogTime = value
        End Set
    End Property
    Private Shared m_LogDebug As Boolean
    Public Shared Property LogDebug As Boolean
        Get
            Return m_LogDebug
        End Get
        Set(value As Boolean)
            m_LogDebug = value
        End Set
    End Property

    ''' <summary>
    ''' The path check runs before either switch is assigned, so a throw leaves both outputs as they
    ''' were.
    ''' </summary>
    Public Shared Sub SetLogOutputs(isConcole As Boolean, isFile As Boolean)
        If (isFile = True AndAlso String.IsNullOrEmpty(FileLogHelper.FilePath)) Then
            Throw New Exception("FileLogHelper.FilePath must be set")
        End If
        LogOutputConsole = isConcole
        LogOutputFile = isFile
    End Sub

    Public Shared Sub WriteLine(message As String, Optional ByVal gravity As LogGravity = LogGravity.Info)
        InternalWriteLine(message, Nothing, gravity)
    End Sub
    ''' <summary>
    ''' The message is formatted before InternalWriteLine filters, so a dropped Debug line still
    ''' pays for String.Format.
    ''' </summary>
    Public Shared Sub WriteFormatedLine(gravity As LogGravity, formatedMessage As String, ByVal ParamArray args() As Object)
        InternalWriteLine(String.Format(formatedMessage, args), Nothing, gravity)
    End Sub

    Public Shared Sub WriteFormatedLine(formatedMessage As String, ByVal ParamArray args() As Object)
        WriteFormatedLine(LogGravity.Info, formatedMessage, args)
    End Sub
    ''' <summary>
    ''' Exceptions are always logged at Failure gravity; an empty message still produces a prefixed
    ''' line above the details.
    ''' </summary>
    Public Shared Sub WriteLine(ex As Exception, Optional message As String = "")
        InternalWriteLine(message, ex, LogGravity.Failure)
    End Sub
    ''' <summary>
    ''' An empty Info line gets no prefix but still gets a timestamp when LogTime is on.
    ''' </summary>
    Public Shared Sub SkipLine()
        InternalWriteLine("", Nothing, LogGravity.Info)
    End Sub
    ''' <summary>
    ''' Text is built in layers: the gravity prefix, then the timestamp in front of it, then the
    ''' exception details after a line break. For Warning with LogTime on, "disk low" becomes
    ''' "&lt;short date and time&gt;: WARNING: disk low"; Info lines get no prefix.
    ''' </summary>
    Private Shared Sub InternalWriteLine(message As String, ex As Exception, gravity As LogGravity)
        If gravity <> LogGravity.Debug OrElse LogDebug Then
            If gravity <> LogGravity.Info Then
                message = String.Format("{0}: {1}", gravity.ToString().ToUpper(), message)
            End If

            If LogTime Then
                message = String.Format("{0:g}: {1}", DateTime.Now, message)
            End If

            If ex IsNot Nothing Then
                message = message & Environment.NewLine & LogHelper.GetExceptionDetails(ex)
            End If

            If LogOutputConsole Then
                ConsoleLogHelper.WriteLine(message, gravity)
            End If
            If LogOutputFile Then
                FileLogHelper.WriteLine(message)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fields are chosen by exact runtime type, so a subclass of ArgumentException falls through to
    ''' ex.ToString(). Each formatted branch starts with a line break, and only the
    ''' KeyNotFoundException and ArgumentException branches include the stack trace.
    ''' </summary>
    Friend Shared Function GetExceptionDetails(ex As Exception) As String
        Dim message As String
        If ex.GetType() Is GetType(NullReferenceException) Then
            message = String.Format("{0}Data: {1}{0}Detail: {2}{0}Message: {3}{0}InnerException: {4}", Environment.NewLine,
                                    ex.Data, String.Empty, ex.Message, ex.InnerException)
        ElseIf ex.GetType() Is GetType(InvalidCastException) Then
            message = String.Format("{0}Data: {1}{0}Source: {2}{0}Message: {3}{0}InnerException: {4}", Environment.NewLine,
                                    ex.Data, ex.Source, ex.Message, ex.InnerException)
        ElseIf ex.GetType() Is GetType(KeyNotFoundException) Then
            message = String.Format("{0}Data: {1}{0}Source: {2}{0}Message: {3}{0}InnerException: {4}{0}StackTrace: {5}", Environment.NewLine,
                                    ex.Data, ex.Source, ex.Message, ex.InnerException, ex.StackTrace)
        ElseIf ex.GetType() Is GetType(ArgumentException) Then
            ' Placeholder {6} is the parameter name even though it prints second, so the argument
            ' order and the placeholder numbers must stay in step.
            message = String.Format("{0}Data: {1}{0}Param Name: {6}{0}Source: {2}{0}Message: {3}{0}InnerException: {4}{0}StackTrace: {5}", Environment.NewLine,
                                    ex.Data, ex.Source, ex.Message, ex.InnerException, ex.StackTrace, CType(ex, ArgumentException).ParamName)
        Else
            message = ex.ToString()
        End If
        Return message
    End Function
End Class

Friend NotInheritable Class ConsoleLogHelper
    Private Sub New()
    End Sub
    ''' <summary>
    ''' The colour is set by gravity, and White is set again after writing. A value outside the six
    ''' enum members throws ArgumentOutOfRangeException before anything is written.
    ''' </summary>
    Friend Shared Sub WriteLine(message As String, gravity As LogGravity)
        Select Case gravity
            Case LogGravity.Success, LogGravity.Info
                Console.ForegroundColor = ConsoleColor.White
            Case LogGravity.Failure, LogGravity.Exception
                Console.ForegroundColor = ConsoleColor.Red
            Case LogGravity.Warning
                Console.ForegroundColor = ConsoleColor.Yellow
            Case LogGravity.Debug
                Console.ForegroundColor = ConsoleColor.Gray
            Case Else
                Throw New ArgumentOutOfRangeException("gravity")
        End Select
        Console.WriteLine(message)
        Console.ForegroundColor = ConsoleColor.White
    End Sub
End Class

Public NotInheritable Class FileLogHelper
    Private Sub New()
    End Sub
    Private Shared _filePath As String
    Public Shared Property FilePath As String
        Get
            Return _filePath
        End Get
        Set(value As String)
            ' File.Create makes an empty file, truncating any existing one, and Close frees the
            ' handle for later appends. A bad path throws here and keeps the previous path.
            File.Create(value).Close()
            _filePath = value
        End Set
    End Property

    ''' <summary>
    ''' For "C:\logs\app" this yields C:\logs\app_yyyyMMdd_HHmm.log with the digits filled in. Two
    ''' calls within the same minute produce the same path, and the second empties the first file.
    ''' </summary>
    Public Shared Sub BuildFilePathWithDateTime(filePathWithoutExtension As String, Optional extention As String = "log")
        FilePath = String.Format("{0}_{1}.{2}", filePathWithoutExtension, DateTime.Now.ToString("yyyyMMdd_HHmm"), extention)
    End Sub
    Public Shared Sub PrepareSimpleLogFileNameWithDateTime()
        BuildFilePathWithDateTime(Directory.GetCurrentDirectory() & "\log", "log")
    End Sub

    Public Shared Sub PrepareSimpleLogFileName(fileName As String)
        FilePath = String.Format("{0}\{1}", Directory.GetCurrentDirectory(), fileName)
    End Sub
    ''' <summary>
    ''' FilePath is not updated after the move, so a later WriteLine creates a new file at the old
    ''' location. If the destination exists and overwriteExistingFile is False, File.Move throws
    ''' IOException.
    ''' </summary>
    Public Shared Sub MoveFile(destinationDirectory As String, Optional overwriteExistingFile As Boolean = False)
        'If directory doesn't exist
        If Not Directory.Exists(destinationDirectory) Then
            'Create the directory
            Directory.CreateDirectory(destinationDirectory)
        End If

        'Set the destination path
        Dim destinationPath As String = destinationDirectory & "\" & Path.GetFileName(FilePath)
        'If file already exists at destination
        If File.Exists(destinationPath) Then
            If overwriteExistingFile = True Then
                'Delete the file
                File.Delete(destinationPath)
            End If
        End If
        'Move the file
        File.Move(FilePath, destinationPath)
    End Sub
    Public Shared Sub DeleteFile()
        If File.Exists(FilePath) = True Then
            File.Delete(FilePath)
        End If
    End Sub

    ''' <summary>
    ''' Each call opens, appends one UTF-8 line and closes the file, creating it if it is missing.
    ''' </summary>
    Friend Shared Sub WriteLine(message As String)
        File.AppendAllText(FilePath, message & Environment.NewLine, System.Text.Encoding.UTF8)
    End Sub
End Class

''' <summary>
''' Severity of a log line. Info is written without a prefix; Debug lines need LogDebug.
''' </summary>
Public Enum LogGravity
    Info
    Success
    Warning
    Failure
    Exception
    Debug
End Enum
