' Base form that takes the shared dialog back colour on load and lets derived forms set their icon
' from a bitmap.
Imports System.Windows.Forms


Public Class frmToolsBase

#Region " Other Sub "

   Protected Sub SetIcon(ByVal img As Bitmap)
      Me.Icon = cTools.GetIcon(img)
   End Sub

#End Region

   Private Sub frmToolsBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Me.BackColor = defs.gDialogsBackColor
   End Sub

End Class
