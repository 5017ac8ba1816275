''' <summary>
''' Checks that cItemDescDict reads a file of key;value lines and that ProcessValue sets Value from
''' it. Each test writes its lines to a new temp file; for faulty lines the constructor shows a
''' message list, which a UI.When handler, queued before the constructor runs, reads and answers.
''' </summary>
Public Class DictionaryFileTests
    Private Shared Function WriteFile(ParamArray lines As String()) As String
        Dim name As String = Path.GetTempFileName
        File.WriteAllLines(name, lines)
        Return name
    End Function

    ''' <summary>The next message list's lines, then whether its Cancel shows; OK closes it.</summary>
    Private Shared Function ReadMessagesThenOk() As List(Of String)
        Dim seen As New List(Of String)
        UI.When(Of frmExtendedMessage)(Sub(f)
                                           seen.AddRange(f.lstMessages.Items.Cast(Of String))
                                           seen.Add(f.btCancel.Visible.ToString)
                                           f.btOK.PerformClick()
                                       End Sub)
        Return seen
    End Function

    <Fact>
    Sub KeysOfTheFileGiveTheirValues()
        ' Spaces around keys and values are expected to be dropped.
        Dim dict As New cItemDescDict(8, WriteFile(" 75 ; Paris ", "69;Lyon", "13 ;  Marseille"))
        dict.ProcessValue("69")
        Assert.Equal("Lyon", dict.Value)
        dict.ProcessValue("75")
        Assert.Equal("Paris", dict.Value)
        Assert.Equal("Cette valeur n'a pas de correspondance: 99", Assert.Throws(Of Exception)(Sub() dict.ProcessValue("99")).Message)
        ' A key with no match throws and leaves Value Nothing rather than the last value found.
        Assert.Null(dict.Value)
        Assert.Equal("Le fichier /nulle/part.txt n'existe pas.", Assert.Throws(Of Exception)(Function() New cItemDescDict("/nulle/part.txt")).Message)
    End Sub

    <Fact>
    Sub FaultyLinesAreListedTogetherThenTheFileIsRefused()
        ' The second, third, fourth and sixth lines are faulty in four ways, each giving a Fatal
        ' line; Cancel stays hidden, so OK is the only answer and the constructor still throws.
        Dim name As String = WriteFile("1;un", "2;deux;trois", " ;vide", "x;lettre", "3;trois", "4;""quatre")
        Dim seen As List(Of String) = ReadMessagesThenOk()
        Assert.Throws(Of Exception)(Function() New cItemDescDict(0, name, True))
        Assert.Equal(5, seen.Count)
        Assert.Equal("Fatal: Fichier " & name & ": La ligne 2 contient 3 éléments au lieu de 2 attendus", seen(0))
        Assert.Equal("Fatal: Fichier " & name & ": La ligne 3 contient un élément vide", seen(1))
        Assert.Equal("Fatal: Fichier " & name & ": La ligne 4 contient un code invalide", seen(2))
        Assert.StartsWith("Fatal: Fichier " & name & ": Erreur de format, ligne 6: ", seen(3))
        Assert.Equal("False", seen(4))
    End Sub

    <Fact>
    Sub ARepeatedKeyIsAWarningThatOkAcceptsAndCancelRefuses()
        ' The key repeated with its first value gives no message; only the repeat with another
        ' value is a warning, and the first value is kept.
        Dim name As String = WriteFile("1;un", "1;uno", "1;un", "2;deux")
        Dim seen As List(Of String) = ReadMessagesThenOk()
        Dim dict As New cItemDescDict(name)
        dict.ProcessValue("1")
        Assert.Equal("un", dict.Value)
        Assert.Equal({"Attention: Fichier " & name & ", ligne 2 ignorée: le code 1 correspond déjà à une autre valeur: un", "True"}, seen)
        ' Cancel on the same warning makes the constructor refuse the file.
        UI.When(Of frmExtendedMessage)(Sub(f) f.btCancel.PerformClick())
        Assert.Throws(Of Exception)(Function() New cItemDescDict(name))
    End Sub
End Class
