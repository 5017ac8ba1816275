''' <summary>
''' Drives the name, multiline and date entry dialogs through handlers queued with UI.When, which
''' act as the user while ShowDialog blocks. Each test checks the DialogResult, the text or date
''' that comes back, and what the title, error label, description and entry box showed, including
''' how MaxSize or MaxLength and HideEntry cut and mask the entry.
''' </summary>
Public Class NameDialogTests
    <Fact>
    Sub ABlankNameIsRefusedAndATypedOneComesBackTrimmed()
        Dim errors As New List(Of String)
        Using dialog As New frmEnterName
            UI.When(Of frmEnterName)(Sub(f)
                                         ' Blanks alone count as empty, so Return is refused with
                                         ' the error label set, and the dialog stays open for the
                                         ' second handler.
                                         UI.Type("   ")
                                         UI.Press("Return")
                                     End Sub,
                                     Sub(f)
                                         errors.Add(f.Label1.Text)
                                         UI.Click(f.tbName, New Drawing.Point(5, 5))
                                         UI.Type(" Marie ")
                                         UI.Press("Return")
                                     End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Nom"))
            Assert.Equal({"La saisie est obligatoire"}, errors)
            ' The spaces typed around the name are trimmed off.
            Assert.Equal("Marie", dialog.Result)
        End Using
    End Sub

    <Fact>
    Sub ThePresetTextIsReplacedAndTheEntryIsLimitedAndHidden()
        Dim seen As String = Nothing
        Using dialog As New frmEnterName With {.MaxSize = 4, .HideEntry = True}
            dialog.SetDescription("Code secret:")
            UI.When(Of frmEnterName)(Sub(f)
                                         seen = String.Join("|", f.Text, f.Label1.Text, f.lblDesc.Text, f.tbName.PasswordChar)
                                         ' With MaxSize 4 only the first four of six digits are
                                         ' kept, and the preset text is replaced rather than typed
                                         ' after.
                                         UI.Type("123456")
                                         UI.Press("Return")
                                     End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Accès", "Code refusé", "0000"))
            Assert.Equal("1234", dialog.Result)
        End Using
        Assert.Equal("Accès|Code refusé|Code secret:|*", seen)
        Using dialog As New frmEnterName
            ' With a title and error but no preset text, the error label shows the given error and
            ' the box opens empty.
            UI.When(Of frmEnterName)(Sub(f)
                                         seen = f.Label1.Text & "|" & f.tbName.Text
                                         f.btCancel.PerformClick()
                                     End Sub)
            Assert.Equal(DialogResult.Cancel, dialog.ShowDialog("Nom", "Erreur"))
        End Using
        Assert.Equal("Erreur|", seen)
    End Sub
End Class

Public Class MultilineDialogTests
    <Fact>
    Sub AnEmptyEntryIsRefusedAndTheTextComesBackAsTyped()
        Dim errors As New List(Of String)
        Using dialog As New frmEnterMultiline
            UI.When(Of frmEnterMultiline)(Sub(f)
                                              ' F8 is expected to act as OK; Pump lets the refusal
                                              ' of the empty entry update the label before it is
                                              ' read.
                                              UI.Press("F8")
                                              UI.Pump()
                                              errors.Add(f.Label1.Text)
                                              UI.Type(" ligne 1")
                                              ' Here Return adds a line break instead of closing,
                                              ' and spaces on both sides are kept.
                                              UI.Press("Return")
                                              UI.Type("ligne 2 ")
                                              f.btOK.PerformClick()
                                          End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Commentaire"))
            Assert.Equal({"La saisie est obligatoire"}, errors)
            Assert.Equal(" ligne 1" & Environment.NewLine & "ligne 2 ", dialog.Result)
        End Using
    End Sub

    <Fact>
    Sub TheOverloadsSetTheTitleErrorAndTextAndTheEntryIsLimitedAndHidden()
        Dim seen As New List(Of String)
        For Each show As Func(Of frmEnterMultiline, DialogResult) In {
                Function(d As frmEnterMultiline) d.ShowDialog("Note", "Trop long", "abc"),
                Function(d As frmEnterMultiline) d.ShowDialog("Note", "Trop long")}
            ' MaxLength 5: typed after the preset abc, defgh is cut to abcde; with no preset, all
            ' five letters fit.
            Using dialog As New frmEnterMultiline With {.MaxLength = 5, .HideEntry = True}
                dialog.SetDescription("Votre note:")
                UI.When(Of frmEnterMultiline)(Sub(f)
                                                  f.tbName.Focus()
                                                  f.tbName.SelectionStart = f.tbName.TextLength
                                                  UI.Type("defgh")
                                                  seen.Add(String.Join("|", f.Text, f.Label1.Text, f.lblDesc.Text, f.tbName.PasswordChar, f.tbName.Text))
                                                  UI.Press("F8")
                                              End Sub)
                Assert.Equal(DialogResult.OK, show(dialog))
            End Using
        Next
        Assert.Equal({"Note|Trop long|Votre note:|*|abcde", "Note|Trop long|Votre note:|*|defgh"}, seen)
    End Sub
End Class

Public Class DateDialogTests
    <Fact>
    Sub TheChosenDayComesBackAtMidnight()
        Dim shown As Date
        Using dialog As New frmEnterDate With {.Desc = "Date de livraison"}
            UI.When(Of frmEnterDate)(Sub(f)
                                         ' The given time of day is expected to be dropped before
                                         ' the picker shows the date.
                                         shown = f.DateTimePicker1.Value
                                         UI.Press("Return")
                                     End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog(New Date(2026, 3, 14, 17, 45, 0)))
            ' Desc keeps the description set before the dialog was shown.
            Assert.Equal("Date de livraison", dialog.Desc)
        End Using
        Assert.Equal(New Date(2026, 3, 14), shown)
    End Sub
End Class
