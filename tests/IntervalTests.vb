''' <summary>
''' Runs frmEnterInterval modally, with SetFormat choosing integer, currency or percent input and a
''' sequence of lambdas given to act on the open dialog. The tests cover Enter moving from the first
''' field to the second before accepting, and the refusals for an empty field, a start above the end
''' and a value outside the bounds given to SetFormat. They also check the values read back once OK
''' is returned.
''' </summary>
Public Class IntervalDialogTests
    <Fact>
    Sub EnterMovesToTheEndAndTheTypedValuesComeBack()
        Using dialog As New frmEnterInterval
            dialog.SetFormat(C1.Win.C1Input.FormatTypeEnum.Integer)
            ' The first Enter is expected to move to the second field rather than close the
            ' dialog. So the second lambda enters 12 there, and its Enter gives OK with 5 and 12
            ' read back.
            UI.When(Of frmEnterInterval)(Sub(f)
                                             UI.Type("5")
                                             UI.Press("Return")
                                         End Sub,
                                         Sub(f)
                                             UI.Type("12")
                                             UI.Press("Return")
                                         End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
            Assert.Equal(5, dialog.De)
            Assert.Equal(12, dialog.A)
        End Using
    End Sub

    <Fact>
    Sub AnEmptyFieldOrAStartAboveTheEndIsRefused()
        Dim messages As New List(Of String)
        Using dialog As New frmEnterInterval
            dialog.SetFormat(C1.Win.C1Input.FormatTypeEnum.Currency)
            ' With De preset to 20, OK on the untouched dialog draws the "obligatoire" message and
            ' f.A at 10 draws the ordering message. f.A at 20 is accepted, so equal values pass.
            dialog.De = 20.0
            ' Two message boxes are expected, one per refusal. Each lambda records the box's title
            ' and text and clicks bt2.
            For i = 1 To 2
                UI.When(Of frmMessageBox)(Sub(f)
                                              messages.Add(f.Text & "|" & f.lblMessage.Text)
                                              f.bt2.PerformClick()
                                          End Sub)
            Next
            UI.When(Of frmEnterInterval)(Sub(f) f.btOK.PerformClick(),
                                         Sub(f)
                                             f.A = 10.0
                                             f.btOK.PerformClick()
                                         End Sub,
                                         Sub(f)
                                             f.A = 20.0
                                             f.btOK.PerformClick()
                                         End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
            Assert.Equal(20.0, dialog.A)
        End Using
        Assert.Equal({"Erreur de saisie|La saisie des valeurs est obligatoire",
                      "Erreur de saisie|La valeur de départ doit être inférieure ou égale à la valeur de fin"}, messages)
    End Sub

    <Fact>
    Sub AValueOutsideTheBoundsIsRefusedWithTheirMessage()
        Dim messages As New List(Of String)
        Using dialog As New frmEnterInterval
            ' The percent bounds 0.05 and 0.25 appear in the message as 5 and 25. So 30, meaning
            ' 0.30, is refused once focus moves to tbA.
            dialog.SetFormat(C1.Win.C1Input.FormatTypeEnum.Percent, 0.05, 0.25)
            UI.When(AddressOf UI.IsMessageBox, Sub(f)
                                                   messages.Add(UI.MessageBoxText(f))
                                                   f.DialogResult = DialogResult.OK
                                               End Sub)
            UI.When(Of frmEnterInterval)(Sub(f)
                                             UI.Type("30")
                                             f.tbA.Focus()
                                         End Sub,
                                         Sub(f)
                                             ' After the refusal the field still shows 30, the
                                             ' value converts to an empty string and focus is back
                                             ' on tbDe, giving "30||True".
                                             messages.Add(f.tbDe.Text & "|" & Convert.ToString(f.De) & "|" & (f.ActiveControl Is f.tbDe))
                                             UI.Click(f.tbDe, New Drawing.Point(5, 5))
                                             ' SelectAll makes 10 replace the refused 30 instead
                                             ' of being added to it.
                                             f.tbDe.SelectAll()
                                             UI.Type("10")
                                             UI.Click(f.tbA, New Drawing.Point(5, 5))
                                             UI.Type("25")
                                             UI.Press("Return")
                                         End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
            ' 10 and 25 in percent come back as 0.1 and 0.25, compared to six decimal places.
            Assert.Equal(0.1, CDbl(dialog.De), 6)
            Assert.Equal(0.25, CDbl(dialog.A), 6)
        End Using
        Assert.Equal(2, messages.Count)
        Assert.Contains("Erreur de saisie: la valeur doit être comprise entre 5 et 25", messages(0))
        Assert.Equal("30||True", messages(1))
    End Sub
End Class
