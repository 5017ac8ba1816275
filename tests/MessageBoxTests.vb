''' <summary>
''' Shows frmMessageBox through the shared Show method or its own ShowDialog and inspects it while
''' it is open. Layout renders the visible buttons in screen order with their results, plus the
''' results that Enter and Escape choose. The tests fix each button set's French labels and keys,
''' custom labels, which button is returned, and how the form sizes itself around the text, icon and
''' buttons.
''' </summary>
Public Class MessageBoxTests
    <Fact>
    Sub ShowReturnsTheClickedButton()
        Dim seen As String = Nothing
        UI.When(Of frmMessageBox)(Sub(f)
                                      seen = f.lblMessage.Text & "|" & f.bt1.Text & "|" & f.bt2.Text
                                      f.bt2.PerformClick()
                                  End Sub)
        ' The message and its detail appear in the label on two lines joined by vbCrLf. bt2 is Non
        ' here, so the result is No.
        Dim r = SyvozaMessage.Show("Enregistrer ?", "Fichier", "Titre", SyvozaMessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Assert.Equal(DialogResult.No, r)
        Assert.Equal("Enregistrer ?" & vbCrLf & "Fichier|Oui|Non", seen)
    End Sub

    ''' <summary>Visible buttons, left to right, as "text=result", then what Enter and Escape choose.</summary>
    Private Shared Function Layout(f As frmMessageBox) As String
        ' Sorting by Left gives screen order whatever the bt1 to bt3 numbering. A missing
        ' AcceptButton or CancelButton shows as '-'.
        Dim buttons = {f.bt1, f.bt2, f.bt3}.Where(Function(b) b.Visible).OrderBy(Function(b) b.Left)
        Return String.Join(" ", buttons.Select(Function(b) b.Text & "=" & b.DialogResult.ToString)) &
            " | Enter=" & If(f.AcceptButton Is Nothing, "-", f.AcceptButton.DialogResult.ToString) &
            " Escape=" & If(f.CancelButton Is Nothing, "-", f.CancelButton.DialogResult.ToString)
    End Function

    <Fact>
    Sub EachButtonSetHasItsLabelsResultsAndKeys()
        ' NoYes and NoYesCancel keep Oui before Non but make Non the Enter button. YesNo, NoYes
        ' and AbortRetryIgnore have no Escape button.
        Dim expected As New Dictionary(Of SyvozaMessageBoxButtons, String) From {
            {SyvozaMessageBoxButtons.OK, "OK=OK | Enter=OK Escape=OK"},
            {SyvozaMessageBoxButtons.OKCancel, "OK=OK Annuler=Cancel | Enter=OK Escape=Cancel"},
            {SyvozaMessageBoxButtons.YesNo, "Oui=Yes Non=No | Enter=Yes Escape=-"},
            {SyvozaMessageBoxButtons.NoYes, "Oui=Yes Non=No | Enter=No Escape=-"},
            {SyvozaMessageBoxButtons.YesNoCancel, "Oui=Yes Non=No Annuler=Cancel | Enter=Yes Escape=Cancel"},
            {SyvozaMessageBoxButtons.NoYesCancel, "Oui=Yes Non=No Annuler=Cancel | Enter=No Escape=Cancel"},
            {SyvozaMessageBoxButtons.AbortRetryIgnore, "Interrompre=Abort Réessayer=Retry Ignorer=Ignore | Enter=Retry Escape=-"}}
        For Each pair In expected
            Dim seen As String = Nothing
            UI.When(Of frmMessageBox)(Sub(f)
                                          seen = Layout(f)
                                          UI.Press("Return")
                                      End Sub)
            Dim r = SyvozaMessage.Show("Question", "Titre", pair.Key, MessageBoxIcon.None)
            Assert.Equal(pair.Value, seen)
            ' The expected string is cut at "Enter=", so for OKCancel "Enter=OK Escape=Cancel"
            ' must start with "Enter=OK ". This ties the result of Return to the Enter button.
            Assert.StartsWith("Enter=" & r.ToString & " ", pair.Value.Substring(pair.Value.IndexOf("Enter=")))
        Next
    End Sub

    <Fact>
    Sub CustomLabelsReplaceTheResourceOnesAndEscapeCancels()
        Dim seen As String = Nothing
        ' An empty CancelText still gives a button, with no label rather than the resource text,
        ' which appears as "=Cancel" in the expected layout.
        Using box As New frmMessageBox With {.YesText = "Garder", .NoText = "Jeter", .CancelText = ""}
            UI.When(Of frmMessageBox)(Sub(f)
                                          seen = Layout(f)
                                          UI.Press("Escape")
                                      End Sub)
            Assert.Equal(DialogResult.Cancel, box.ShowDialog("Texte", "Titre", SyvozaMessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning))
        End Using
        Assert.Equal("Garder=Yes Jeter=No =Cancel | Enter=Yes Escape=Cancel", seen)
    End Sub

    <Fact>
    Sub TheFormGrowsWithTheTextAndShowsTheIcon()
        Dim sizes As New List(Of Drawing.Size)
        Dim icons As New List(Of Boolean)
        ' Eight shows in all: a short message and a twelve-line long one, each with the four
        ' icons.
        For Each message In {"Court", String.Join(vbCrLf, Enumerable.Repeat("Une ligne assez longue pour élargir la boîte de message", 12))}
            For Each icon In {MessageBoxIcon.Error, MessageBoxIcon.Exclamation, MessageBoxIcon.Question, MessageBoxIcon.Information}
                UI.When(Of frmMessageBox)(Sub(f)
                                              sizes.Add(f.Size)
                                              icons.Add(f.pbMessage.Image IsNot Nothing AndAlso f.lblMessage.Bottom <= f.pnlBas.Top AndAlso f.lblMessage.Right < f.Width)
                                              f.bt2.PerformClick()
                                          End Sub)
                SyvozaMessage.Show(message, "Titre", SyvozaMessageBoxButtons.OK, icon)
            Next
        Next
        Assert.All(icons, Sub(shown) Assert.True(shown))
        ' sizes(4) is the long message with the Error icon and sizes(0) the short one with the
        ' same icon, so only the text differs between them.
        Assert.True(sizes(4).Width > sizes(0).Width AndAlso sizes(4).Height > sizes(0).Height)
    End Sub

    <Fact>
    Sub AShortTextKeepsThreeButtonsInsideTheFrame()
        For Each buttons In {SyvozaMessageBoxButtons.YesNoCancel, SyvozaMessageBoxButtons.AbortRetryIgnore}
            Dim seen As String = Nothing
            UI.When(Of frmMessageBox)(Sub(f)
                                          ' Button positions are relative to pnlButton, so its
                                          ' Left is added before they are tested against pnlBas.
                                          Dim inside = {f.bt1, f.bt2, f.bt3}.All(Function(b) f.pnlButton.Left + b.Left >= 0 AndAlso f.pnlButton.Left + b.Right <= f.pnlBas.Width)
                                          ' Centring means 2 × Left + Width equals pnlBas.Width
                                          ' within a pixel. For example, a 400-wide pnlBas and a
                                          ' 300-wide pnlButton need Left 50, giving 100 + 300 −
                                          ' 400 = 0.
                                          seen = (f.Width >= f.MinimumSize.Width) & " " & inside & " " & (Math.Abs(f.pnlButton.Left * 2 + f.pnlButton.Width - f.pnlBas.Width) <= 1)
                                          f.bt3.PerformClick()
                                      End Sub)
            SyvozaMessage.Show("Erreur", "Copie", buttons, MessageBoxIcon.Error)
            Assert.Equal("True True True", seen)
        Next
    End Sub
End Class
