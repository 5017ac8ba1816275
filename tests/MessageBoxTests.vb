Public Class MessageBoxTests
    <Fact>
    Sub ShowReturnsTheClickedButton()
        Dim seen As String = Nothing
        UI.When(Of frmMessageBox)(Sub(f)
                                      seen = f.lblMessage.Text & "|" & f.bt1.Text & "|" & f.bt2.Text
                                      f.bt2.PerformClick()
                                  End Sub)
        Dim r = SyvozaMessage.Show("Enregistrer ?", "Fichier", "Titre", SyvozaMessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Assert.Equal(DialogResult.No, r)
        Assert.Equal("Enregistrer ?" & vbCrLf & "Fichier|Oui|Non", seen)
    End Sub
End Class
