''' <summary>
''' Drives ucFileSelector on a short-lived host form. Browse adds the selector, clicks its browse
''' button and passes a lambda meant for the dialog that opens, which reads that dialog's title,
''' filter and folder through AllControls before choosing a name. The browse test then checks
''' FileName and reuses the same selector with a custom filter, the program folder and save mode, so
''' Browse must detach the selector before the host is disposed. The Check test takes one selector
''' through open, folder and save modes and counts the message boxes that each refusal or overwrite
''' prompt raises.
''' </summary>
Public Class FileSelectorTests
    ''' <summary>
    ''' Each call gives a new folder under the temp directory, named by a fresh Guid, so tests never
    ''' share files.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>
    ''' Walks the control tree depth first and yields each control before its descendants, so combo
    ''' boxes nested inside the dialog are found as well as top-level ones.
    ''' </summary>
    Private Shared Iterator Function AllControls(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each x In AllControls(child)
                Yield x
            Next
        Next
    End Function

    ''' <summary>Places the selector on a form, clicks its browse button, and lets choose act on the dialog.</summary>
    Private Shared Sub Browse(selector As ucFileSelector, choose As Action(Of Form))
        Using host As New Form With {.Width = 500}
            host.Controls.Add(selector)
            ' The condition f IsNot host rules out the host form itself, which leaves choose for
            ' the dialog opened by the browse click.
            UI.When(Function(f) f IsNot host, choose)
            host.Show()
            ' Show has to come first: PerformClick raises Click only when the button can be
            ' selected, and that needs a visible form.
            selector.btFindFile.PerformClick()
            ' Disposing the host at the end of the Using block would also dispose its child
            ' controls. Removing the selector first keeps it usable for the caller's later
            ' assertions and for a second browse.
            host.Controls.Remove(selector)
        End Using
    End Sub

    <Fact>
    Sub BrowsingOpensInTheCurrentFilesFolderWithItsFilterAndTakesTheChoice()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "a.csv"), "")
        File.WriteAllText(Path.Combine(folder, "b.csv"), "")
        Dim seen As String = Nothing
        Dim selector As New ucFileSelector With {.LongDesc = "Fichier des ventes", .FileName = Path.Combine(folder, "a.csv")}
        Browse(selector, Sub(f)
                             Dim shown = AllControls(f).ToList
                             ' The title is compared with LongDesc. The filter box is the combo
                             ' that lists "Tous les fichiers", and the folder box is found by its
                             ' type name DirComboBox. Because FileName points into the new folder,
                             ' that folder's own name is what the folder box is expected to show.
                             seen = String.Join("|", f.Text, shown.OfType(Of ComboBox).First(Function(c) c.Items.Contains("Tous les fichiers")).Text,
                                                shown.First(Function(c) c.GetType.Name = "DirComboBox").Text)
                             UI.Type("b.csv")
                             UI.Press("Return")
                         End Sub)
        Assert.Equal("Fichier des ventes|Fichier csv (*.csv)|" & Path.GetFileName(folder), seen)
        Assert.Equal(Path.Combine(folder, "b.csv"), selector.FileName)

        ' The second browse reuses the selector with a custom filter, the application folder as
        ' start and no file name. The name nouveau.log is therefore expected under
        ' Application.StartupPath rather than the earlier folder.
        selector.Filter = ucFileSelector.FilterType.Custom
        selector.CustomFilter = "Journal (*.log)|*.log"
        selector.InitialDir = ucFileSelector.RepertoirInitial.AppDir
        selector.FileName = ""
        selector.FileSelectionType = ucFileSelector.TypeRecherche.Sauver
        Browse(selector, Sub(f)
                             Dim shown = AllControls(f).ToList
                             seen = shown.OfType(Of ComboBox).First(Function(c) c.Items.Contains("Journal (*.log)")).Text
                             UI.Type("nouveau.log")
                             UI.Press("Return")
                         End Sub)
        Assert.Equal("Journal (*.log)", seen)
        Assert.Equal(Path.Combine(Application.StartupPath, "nouveau.log"), selector.FileName)
    End Sub

    <Fact>
    Sub BrowsingForAFolderStartsInMyDocuments()
        Dim selector As New ucFileSelector With {.FileSelectionType = ucFileSelector.TypeRecherche.Repertoire, .InitialDir = ucFileSelector.RepertoirInitial.MyDocs}
        Browse(selector, Sub(f) UI.Press("Return"))
        ' In folder mode with MyDocs as the start, FileName is expected to end at My Documents. A
        ' trailing '/' is trimmed on both sides before comparing.
        Assert.Equal(My.Computer.FileSystem.SpecialDirectories.MyDocuments.TrimEnd("/"c), selector.FileName.TrimEnd("/"c))
    End Sub

    <Fact>
    Sub CheckRefusesWhatTheSelectionTypeCantUse()
        Dim folder As String = NewFolder()
        Dim target As String = Path.Combine(folder, "export.csv")
        Dim messages As New List(Of String)
        Dim answer As DialogResult = DialogResult.OK
        ' check passes a lambda that records the message box text and sets its DialogResult to the
        ' current value of answer. This lets the overwrite prompts later receive No and then Yes.
        Dim check = Function(selector As ucFileSelector, ask As Boolean) As Boolean
                        UI.When(AddressOf UI.IsMessageBox, Sub(f)
                                                               messages.Add(UI.MessageBoxText(f))
                                                               f.DialogResult = answer
                                                           End Sub)
                        Dim ok As Boolean = selector.Check(ask)
                        UI.Pump()
                        Return ok
                    End Function
        Dim s As New ucFileSelector With {.ShortDesc = "Export", .FileSelectionType = ucFileSelector.TypeRecherche.Ouvrir, .IsOptional = True}
        ' An optional name left empty passes with no message, so the message box that this check
        ' waits for is the next one, which the check after it shows.
        Assert.True(check(s, False))
        s.IsOptional = False
        ' A required, empty name is refused, and its text becomes messages(0), the "entrer un nom"
        ' message.
        Assert.False(s.Check())
        s.FileName = target
        ' In open mode, a file that does not exist is refused with the "fichier existant" message.
        Assert.False(check(s, False))
        s.FileSelectionType = ucFileSelector.TypeRecherche.Repertoire
        ' In folder mode the same file path is refused with the "répertoire existant" message,
        ' while the existing folder set next passes without any message.
        Assert.False(check(s, False))
        s.FileName = folder
        Assert.True(s.Check())
        s.FileName = ""
        s.IsOptional = True
        Assert.True(s.Check())

        ' In save mode an existing file passes when ask is False. With ask True, answer No fails
        ' and keeps the file, while Yes passes and the file is gone once Check returns; these give
        ' messages(3) and messages(4).
        s.FileSelectionType = ucFileSelector.TypeRecherche.Sauver
        s.FileName = target
        File.WriteAllText(target, "ancien")
        Assert.True(s.Check())
        answer = DialogResult.No
        Assert.False(check(s, True))
        Assert.True(File.Exists(target))
        answer = DialogResult.Yes
        Assert.True(check(s, True))
        Assert.False(File.Exists(target))

        ' Five messages in all: three refusals and two overwrite prompts, since the cases that
        ' pass add none.
        Assert.Equal(5, messages.Count)
        Assert.StartsWith("Erreur de saisie|", messages(0))
        Assert.Contains("Vous devez entrer un nom pour le champ Export", messages(0))
        Assert.Contains("Vous devez entrer un nom de fichier existant pour le champ Export", messages(1))
        Assert.Contains("Vous devez entrer un nom de répertoire existant pour le champ Export", messages(2))
        Assert.StartsWith("Ecrasement de fichier|", messages(3))
        Assert.Contains("pour le champ Export existe déjà. Voulez-vous le remplacer ?", messages(4))
    End Sub
End Class
