''' <summary>
''' Checks LogHelper output both to the file named by FileLogHelper and to Console.Out. The checks
''' cover severity prefixes, the optional time stamp, debug lines that are held back unless LogDebug
''' is set, blank lines, and exception text written after its message. The file test then moves the
''' log and deletes it through FileLogHelper.
''' </summary>
Public Class LogTests
    <Fact>
    Sub LinesReachTheLogFileWithTheirSeverityAndTime()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(dir)
        ' File output is refused with an exception until a file path has been built.
        Assert.Throws(Of Exception)(Sub() LogHelper.SetLogOutputs(False, True))

        FileLogHelper.BuildFilePathWithDateTime(Path.Combine(dir, "app"))
        ' The built path is the base name followed by eight digits, four digits and .log.
        Assert.Matches("app_\d{8}_\d{4}\.log$", FileLogHelper.FilePath)
        LogHelper.SetLogOutputs(False, True)
        LogHelper.LogTime = True
        LogHelper.WriteLine("disque plein", LogGravity.Warning)
        LogHelper.LogTime = False
        ' This line is dropped, because a debug line is written only while LogDebug is True.
        LogHelper.WriteLine("caché", LogGravity.Debug)
        LogHelper.LogDebug = True
        LogHelper.WriteFormatedLine(LogGravity.Debug, "{0} + {1}", 1, 2)
        LogHelper.LogDebug = False
        LogHelper.SkipLine()
        LogHelper.WriteLine(New InvalidOperationException("panne"), "échec")
        LogHelper.SetLogOutputs(True, False)

        Dim lines As String() = File.ReadAllLines(FileLogHelper.FilePath)
        ' The time stamp's exact value can change between writing and checking. So only its length
        ' is compared against now in the "g" format, and the rest of the line is checked by its
        ' suffix.
        Assert.Equal(String.Format("{0:g}: WARNING: disque plein", Date.Now).Length, lines(0).Length)
        Assert.EndsWith(": WARNING: disque plein", lines(0))
        Assert.Equal({"DEBUG: 1 + 2", "", "FAILURE: échec"}, lines.Skip(1).Take(3).ToArray)
        Assert.StartsWith("System.InvalidOperationException: panne", lines(4))

        ' After the move, FilePath still names the old place. The test relies on this for the
        ' absence check and again for DeleteFile.
        FileLogHelper.MoveFile(Path.Combine(dir, "archive"))
        Dim moved As String = Path.Combine(dir, "archive", Path.GetFileName(FileLogHelper.FilePath))
        Assert.True(File.Exists(moved))
        Assert.False(File.Exists(FileLogHelper.FilePath))
        File.WriteAllText(FileLogHelper.FilePath, "")
        FileLogHelper.DeleteFile()
        Assert.False(File.Exists(FileLogHelper.FilePath))
    End Sub

    <Fact>
    Sub ConsoleLinesCarryTheExceptionLayoutOfTheirType()
        Dim out As New StringWriter
        Dim previous As TextWriter = Console.Out
        ' Console.Out is restored in Finally so that a failing assert does not leave later tests
        ' writing into this StringWriter.
        Console.SetOut(out)
        Try
            LogHelper.WriteLine(New ArgumentException("mauvais", "nom"), "argument")
            LogHelper.WriteLine("fait", LogGravity.Success)
            LogHelper.WriteFormatedLine("{0} lignes", 3)
        Finally
            Console.SetOut(previous)
        End Try
        Dim text As String = out.ToString
        ' An ArgumentException gets a blank line, a Data section and its parameter name after the
        ' FAILURE line. A formatted line with no severity carries no prefix.
        Assert.Contains("FAILURE: argument" & Environment.NewLine & Environment.NewLine & "Data: ", text)
        Assert.Contains("Param Name: nom", text)
        Assert.Contains("SUCCESS: fait" & Environment.NewLine & "3 lignes" & Environment.NewLine, text)
    End Sub
End Class
