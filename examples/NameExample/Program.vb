''' <summary>
''' A calling program's part: asks a name, shows it and logs it.
''' </summary>
Module Program
    Sub Main()
        Using dialog As New frmEnterName
            dialog.SetDescription("Entrez votre nom:")
            If dialog.ShowDialog("Exemple") = DialogResult.OK Then
                SyvozaMessage.Show("Bonjour " & dialog.Result, "Exemple", SyvozaMessageBoxButtons.OK, MessageBoxIcon.Information)
                LogHelper.WriteLine("Nom saisi: " & dialog.Result, LogGravity.Success)
            End If
        End Using
    End Sub
End Module
