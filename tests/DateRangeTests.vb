''' <summary>
''' Checks the date-range dialog and the range control through the UI helpers. In the dialog test, a
''' handler queued with UI.When runs while ShowDialog blocks: it reads both fields, types the month
''' letter in the start field and presses Return, so the later assertions see what came back. The
''' control tests call the setters directly, read the validation error through reflection, and host
''' the range on a shown form when keys and focus changes must reach its fields.
''' </summary>
Public Class DateRangeDialogTests
    <Fact>
    Sub TheMonthLetterSetsTheRangeThatComesBack()
        Dim shown As String = Nothing
        Using dialog As New frmEnterDates
            UI.When(Of frmEnterDates)(Sub(f)
                                          shown = f.ucDates.dtpDu.Text & " " & f.ucDates.dtpAu.Text
                                          UI.Click(f.ucDates.dtpDu, New Drawing.Point(5, 5))
                                          UI.Type("m")
                                          UI.Press("Return")
                                      End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog(New Date(2026, 3, 10, 9, 30, 0), New Date(2026, 3, 20)))
            Assert.Equal(New Date(2026, 3, 10).ToShortDateString & " " & New Date(2026, 3, 20).ToShortDateString, shown)
            ' The m letter is expected to replace the range given to ShowDialog, whose start
            ' carried a time of day, by the whole current month, first to last day.
            Assert.Equal(cTools.FirstDayOfMonth(Today), dialog.StartDate)
            Assert.Equal(cTools.LastDayOfMonth(Today), dialog.EndDate)
            Assert.Equal(cTools.FirstDayOfMonth(Today).ToShortDateString, dialog.StartDateStr)
            Assert.Equal(cTools.LastDayOfMonth(Today).ToShortDateString, dialog.EndDateStr)
            dialog.SetDaySelector()
            Assert.Equal(Today, dialog.StartDate)
        End Using
    End Sub
End Class

Public Class DateRangeControlTests
    ''' <summary>
    ''' The provider is read by name through reflection because err is not public, so renaming it
    ''' only fails here at run time.
    ''' </summary>
    Private Shared Function ErrorOf(range As ucDateRangeBase) As String
        Dim provider = CType(GetType(ucDateRangeBase).GetProperty("err", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(range), ErrorProvider)
        Return provider.GetError(range.dtpAu)
    End Function

    <Fact>
    Sub TheRangeIsCheckedAndReadAsItsCommentsSay()
        Using range As New ucDateRangeBase
            Dim changes As Integer
            AddHandler range.ValueChanged, Sub() changes += 1
            ' InitValues is expected to raise no ValueChanged and set no error, even with the end
            ' before the start; the StartDate setter then counts one change and flags the order.
            range.InitValues(New Date(2026, 5, 20, 8, 0, 0), New Date(2026, 5, 10))
            Assert.Equal(0, changes)
            Assert.Equal("", ErrorOf(range))
            range.StartDate(New Date(2026, 5, 21))
            Assert.Equal(1, changes)
            Assert.Equal("La date de fin est antérieure à la date de début", ErrorOf(range))
            ' The end's time of day is dropped, and EndDateStr(True) gives the next day, which
            ' SearchInterval also uses as its upper bound, so the whole end day falls inside.
            range.EndDate(New Date(2026, 5, 31, 14, 0, 0))
            Assert.Equal("", ErrorOf(range))
            Assert.Equal(New Date(2026, 5, 31), range.EndDate)
            Assert.Equal(New Date(2026, 6, 1).ToShortDateString, range.EndDateStr(True))
            Assert.Equal(New Date(2026, 5, 31).ToShortDateString, range.EndDateStr)
            Assert.Equal(String.Format("d >= CONVERT(DATETIME, '{0}', 103) AND d <= CONVERT(DATETIME, '{1}', 103)", New Date(2026, 5, 21).ToShortDateString, New Date(2026, 6, 1).ToShortDateString),
                         range.SearchInterval("d", True))
            ' An end ten days after the start is expected to give NbrSem 1, and eleven days to
            ' give 2.
            Assert.Equal(1, range.NbrSem)
            range.EndDate(New Date(2026, 6, 1))
            Assert.Equal(2, range.NbrSem)
        End Using
    End Sub

    <Fact>
    Sub LettersTypedInAFieldSetTheRangeAndOthersReachTheField()
        Using host As New Form, range As New ucDateRangeBase, other As New TextBox With {.Top = 60}
            host.Controls.Add(range)
            host.Controls.Add(other)
            Dim quitted As Integer
            AddHandler range.QuittingControl, Sub() quitted += 1
            host.Show()
            range.InitValues(New Date(2020, 1, 1), New Date(2020, 1, 2))
            Dim seen As New List(Of String)
            ' Typed in the end field, a, J and s are expected to set the current year, today
            ' alone, and the week from Sunday to Saturday; weekStart goes back DayOfWeek days, so
            ' on a Wednesday it is three days earlier.
            For Each letter In {"a", "J", "s"}
                UI.Click(range.dtpAu, New Drawing.Point(5, 5))
                UI.Type(letter)
                seen.Add(range.StartDate.ToString("yyyy-MM-dd") & "/" & range.EndDate.ToString("yyyy-MM-dd"))
            Next
            Dim weekStart As Date = Today.AddDays(-Today.DayOfWeek)
            Assert.Equal({Today.Year & "-01-01/" & Today.Year & "-12-31", Today.ToString("yyyy-MM-dd") & "/" & Today.ToString("yyyy-MM-dd"),
                          weekStart.ToString("yyyy-MM-dd") & "/" & weekStart.AddDays(6).ToString("yyyy-MM-dd")}, seen)
            ' A letter with no range meaning must reach the field as text; the caret moves to the
            ' end first so the x is the last character.
            range.dtpAu.SelectionStart = range.dtpAu.TextLength
            UI.Type("x")
            Assert.EndsWith("x", range.dtpAu.Text)
            UI.Press("BackSpace")
            ' Typing and Backspace keep the focus in the range, so QuittingControl comes only from
            ' the click on the other box.
            Assert.Equal(0, quitted)
            UI.Click(other, New Drawing.Point(5, 5))
            Assert.Equal(1, quitted)
        End Using
    End Sub

    <Fact>
    Sub SelectorsTitleAndReadOnlyChangeTheFields()
        Using range As New ucDateRangeBase With {.TitleText = "Période de vente", .TitleBold = True, .IsReadOnly = True}
            range.SetMonthSelector()
            Assert.True(range.lblAu.Right < range.dtpAu.Left AndAlso range.lblDu.Right < range.dtpDu.Left)
            ' In month mode the labels are expected to read De and Fin de période, the end field
            ' to show month and year, and EndDate to be the first of the current month.
            Assert.Equal(String.Join("|", "De", "Fin de période", cTools.FirstDayOfMonth(Now).ToString("MMM yyyy"), cTools.FirstDayOfMonth(Today).ToString("yyyy-MM-dd")),
                         String.Join("|", range.lblDu.Text, range.lblAu.Text, range.dtpAu.Text, range.EndDate.ToString("yyyy-MM-dd")))
            range.SetDaySelector()
            Assert.Equal(Today.ToString("dd MMM yyyy"), range.dtpDu.Text)
            Assert.True(range.lblPeriode.Font.Bold AndAlso range.dtpDu.ReadOnly AndAlso range.dtpAu.ReadOnly)
            Assert.Equal("Période de vente", range.lblPeriode.Text)
            range.TitleBold = False
            range.IsReadOnly = False
            Assert.False(range.TitleBold OrElse range.IsReadOnly)
        End Using
    End Sub
End Class
