''' <summary>
''' Tests the list controls and dialogs on a shared sample of three items, pairing the texts un,
''' deux and trois with IDs 1, 2 and 3. CheckedListItemBox is checked for ticking by a single click
''' and for its ID, value and index queries. frmChkList is checked for an OK button that follows the
''' ticks and an all box that locks the list. frmList is checked with each source, its default
''' selection, choosing by digit key, and its layout when there is no description.
''' </summary>
Friend Module ListSamples
    ''' <summary>
    ''' Each call returns a new list, so a test that ticks or changes items never affects another
    ''' test.
    ''' </summary>
    Function Items() As List(Of ListItem)
        Return New List(Of ListItem) From {New ListItem("un", 1), New ListItem("deux", 2), New ListItem("trois", 3)}
    End Function
End Module

Public Class CheckedListTests
    <Fact>
    Sub OneClickOnAnItemsTextTicksIt()
        Using f As New Form, list As New CheckedListItemBox With {.Dock = DockStyle.Fill}
            f.Controls.Add(list)
            list.Items.AddRange(Items.ToArray)
            f.Show()
            ' Per the asserts, one click on an item ticks it and a repeat click unticks it. Items
            ' 0 and 2 give IDs 1 and 3, and clicking item 0 again leaves only 3.
            UI.ClickItem(list, 0)
            UI.ClickItem(list, 2)
            Assert.Equal({1, 3}, list.CheckedListItemIds)
            UI.ClickItem(list, 0)
            Assert.Equal({3}, list.CheckedListItemIds)
            Assert.Equal("trois", list.GetItemText(list.Items(2)))
        End Using
    End Sub

    <Fact>
    Sub ListItemQueriesFollowTheTicks()
        Using list As New CheckedListItemBox
            list.Items.AddRange(Items.ToArray)
            ' ID 9 matches no item and is ignored. The second call adds ID 1 to the existing ticks
            ' rather than replacing them, so un and trois end up ticked.
            list.CheckListItems(New List(Of Integer) From {3, 9})
            list.CheckListItems(New List(Of Integer) From {1})
            Assert.Equal({"un", "trois"}, list.CheckedListItems.Select(Function(i) i.Value))
            ' GetListItem goes by position, not by ID: index 1 is deux, while ID 1 is un.
            Assert.Equal("deux", list.GetListItem(1).Value)
            Assert.Equal({1, 2, 3}, list.ListItems.Select(Function(i) i.ID))
            ' ContainsValue matches against the item texts.
            Assert.True(list.ContainsValue("deux"))
            Assert.False(list.ContainsValue("quatre"))
            list.CheckAll()
            Assert.Equal(3, list.CheckedItems.Count)
            list.UncheckAll()
            Assert.Empty(list.CheckedListItemIds)
        End Using
    End Sub
End Class

Public Class ChkListDialogTests
    <Fact>
    Sub TickedItemsComeBackOnceOkIsAllowed()
        ' btOK.Enabled is recorded before and after ticking item 1, giving False and then True,
        ' because OK needs at least one tick.
        Dim enabled As New List(Of Boolean)
        Using dialog As New frmChkList
            UI.When(Of frmChkList)(Sub(f)
                                       enabled.Add(f.btOK.Enabled)
                                       UI.ClickItem(f.lstItems, 1)
                                       enabled.Add(f.btOK.Enabled)
                                       UI.Press("Return")
                                   End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Villes", Items))
            Assert.Equal({False, True}, enabled)
            ' Result holds the ticked items and Count gives how many there are.
            Assert.Equal({"deux"}, dialog.Result.Select(Function(i) i.Value))
            Assert.Equal(1, dialog.Count)
        End Using
    End Sub

    <Fact>
    Sub AllLocksTheListAndUntickingTheLastItemForbidsOk()
        Dim seen As New List(Of Boolean)
        Using dialog As New frmChkList
            UI.When(Of frmChkList)(Sub(f)
                                       ' Ticking and unticking item 0 leaves nothing ticked, so OK
                                       ' stays disabled and Return does not close the dialog. The
                                       ' later steps therefore run on a dialog that is still open.
                                       UI.ClickItem(f.lstItems, 0)
                                       UI.ClickItem(f.lstItems, 0)
                                       seen.Add(f.btOK.Enabled)
                                       UI.Press("Return")
                                       UI.Pump()
                                       ' F4 is expected to tick chkAll, which disables the list
                                       ' and enables OK.
                                       UI.Press("F4")
                                       UI.Pump()
                                       seen.Add(f.chkAll.Checked)
                                       seen.Add(f.lstItems.Enabled)
                                       seen.Add(f.btOK.Enabled)
                                       f.btOK.PerformClick()
                                   End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Villes", Items))
            Assert.Equal({False, True, False, True}, seen)
            ' With all chosen, Result holds the three items but Count is -1 rather than 3.
            Assert.Equal(3, dialog.Result.Count)
            Assert.Equal(-1, dialog.Count)
        End Using
    End Sub
End Class

Public Class ListDialogTests
    <Fact>
    Sub ADigitKeyChoosesAndCloses()
        Dim preselected As Integer
        Using dialog As New frmList With {.DefaultSelection = 2}
            UI.When(Of frmList)(Sub(f)
                                    preselected = f.lstItems.SelectedIndex
                                    UI.Press("3")
                                End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog("Villes", Items))
            Assert.Equal(1, preselected)
            Assert.Equal("trois", dialog.Result)
            Assert.Equal(3, dialog.ResultValue)
            Assert.Equal(2, dialog.ResultLine)
        End Using
    End Sub

    ''' <summary>Shows a source, chooses with act, and gives Result, ResultValue and ResultLine.</summary>
    Private Shared Function Choose(show As Func(Of frmList, DialogResult), act As Action(Of frmList)) As String
        Using dialog As New frmList
            UI.When(Of frmList)(act)
            Assert.Equal(DialogResult.OK, show(dialog))
            ' The three parts are joined with '|', so each source's outcome compares as a single
            ' string such as "Lyon|69|1".
            Return dialog.Result & "|" & Convert.ToString(dialog.ResultValue) & "|" & dialog.ResultLine
        End Using
    End Function

    <Fact>
    Sub EachSourceGivesItsChoice()
        Dim dict As New Dictionary(Of String, Integer) From {{"Paris", 75}, {"Lyon", 69}}
        Assert.Equal("Lyon|69|1", Choose(Function(d)
                                              ' DefaultIndex is zero-based, unlike
                                              ' DefaultSelection. So 1 selects Lyon, and the
                                              ' result carries the dictionary value 69.
                                              d.DefaultIndex = 1
                                              Return d.ShowDialog("Villes", dict)
                                          End Function, Sub(f) UI.Press("Return")))
        Dim table As New DataTable
        table.Columns.Add("Nom")
        table.Columns.Add("Code", GetType(Integer))
        table.Rows.Add("Nord", 59)
        table.Rows.Add("Var", 83)
        ' Nom is the display column and Code the value column, so row 1 gives Var and 83.
        Assert.Equal("Var|83|1", Choose(Function(d) d.ShowDialog("Départements", table, "Nom", "Code"), Sub(f) UI.ClickItem(f.lstItems, 1, 2)))
        Assert.Equal("b|b|1", Choose(Function(d) d.ShowDialog("Lettres", {"a", "b", "c"}), Sub(f) UI.Press("KP_2")))
        Assert.Equal("c|c|2", Choose(Function(d) d.ShowDialog("Lettres", New List(Of String) From {"a", "b", "c"}),
                                     Sub(f)
                                         f.lstItems.SelectedIndex = 2
                                         f.btOK.PerformClick()
                                     End Sub))
    End Sub

    <Fact>
    Sub TheListTakesTheDescriptionsPlaceWhenThereIsNone()
        Dim layout As New List(Of String)
        For Each description In {"Choisissez une ville", ""}
            ' DefaultIndex 7 lies beyond the three items, and the expected layout shows the
            ' selection ending at 0.
            Using dialog As New frmList With {.Description = description, .CancelButtonLabel = "Fermer", .DefaultIndex = 7}
                dialog.BigSize()
                UI.When(Of frmList)(Sub(f)
                                        ' Records, in order: whether the label is visible, whether
                                        ' the list sits at the label's top, the selection, the
                                        ' cancel text and the list font size after BigSize.
                                        layout.Add(String.Join(" ", f.lblText.Visible, f.lstItems.Top = f.lblText.Top, f.lstItems.SelectedIndex, f.btCancel.Text, f.lstItems.Font.Size))
                                        ' There is no ninth item, so 9 leaves the dialog open and
                                        ' btCancel closes it with Cancel.
                                        UI.Press("9")
                                        UI.Pump()
                                        f.btCancel.PerformClick()
                                    End Sub)
                Assert.Equal(DialogResult.Cancel, dialog.ShowDialog("Villes", Items))
            End Using
        Next
        ' With a description the label shows and the list sits below it. With an empty description
        ' the label is hidden and the list moves up to the label's top.
        Assert.Equal({"True False 0 Fermer 12", "False True 0 Fermer 12"}, layout)
    End Sub
End Class
