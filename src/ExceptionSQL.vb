' Shows an exception report in a dialog that opens collapsed to the error panel's height with the
' detail text hidden. ShowDialog fills that text first, and the button then toggles it through
' ChangeDisplay.
Imports System.Data.Common
Imports System.Windows.Forms

Public Class ExceptionSQL

   Public Sub New()

      ' Cet appel est requis par Windows Form Designer.
      InitializeComponent()

      ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().

   End Sub

   Public Shadows Function ShowDialog(ByVal ex As Exception) As DialogResult
      textException.Visible = False
      ' Making the client area exactly as tall as the panel leaves only the panel showing while
      ' the text box is hidden.
      Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, pnlError.Height)

      textException.Text = "Application: " & Application.ProductName & vbCrLf
      textException.Text &= "Version: " & Application.ProductVersion & vbCrLf & vbCrLf
      textException.Text &= cTools.GetFullExceptionText(ex)

      Return MyBase.ShowDialog()
   End Function

   Private Sub ChangeDisplay()
      If textException.Visible Then
         textException.Visible = False
         Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, pnlError.Height)
         btMore.Text = ">>"
      Else
         textException.Visible = True
         ' Expanding multiplies the outer height by five, so 120 pixels becomes 600, while
         ' collapsing goes back to the panel height and does not divide.
         Me.Height = Me.Height * 5
         btMore.Text = "<<"
         textException.Select()
      End If
   End Sub

   Private Sub btMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMore.Click
      ChangeDisplay()
   End Sub
End Class
