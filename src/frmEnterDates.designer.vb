Partial Class frmEnterDates
    Inherits frmToolsBase

   'Form remplace la méthode Dispose pour nettoyer la liste des composants.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Requise par le Concepteur Windows Form
   Private components As System.ComponentModel.IContainer

   Friend WithEvents btCancel As System.Windows.Forms.Button
   Friend WithEvents btOK As System.Windows.Forms.Button
   Friend WithEvents ucDates As Syvoza.slTools.ucDateRangeBase
   'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
   'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
   'Ne la modifiez pas à l'aide de l'éditeur de code.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterDates))
      Me.ucDates = New Syvoza.slTools.ucDateRangeBase
      Me.btCancel = New System.Windows.Forms.Button
      Me.btOK = New System.Windows.Forms.Button
      Me.SuspendLayout()
      '
      'ucDates
      '
      resources.ApplyResources(Me.ucDates, "ucDates")
      Me.ucDates.Name = "ucDates"
      Me.ucDates.TitleBold = False
      Me.ucDates.TitleText = "&Période:"
      '
      'btCancel
      '
      Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      resources.ApplyResources(Me.btCancel, "btCancel")
      Me.btCancel.Name = "btCancel"
      '
      'btOK
      '
      Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
      resources.ApplyResources(Me.btOK, "btOK")
      Me.btOK.Name = "btOK"
      '
      'frmEnterDates
      '
      Me.AcceptButton = Me.btOK
      resources.ApplyResources(Me, "$this")
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.CancelButton = Me.btCancel
      Me.Controls.Add(Me.btCancel)
      Me.Controls.Add(Me.btOK)
      Me.Controls.Add(Me.ucDates)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmEnterDates"
      Me.ResumeLayout(False)

   End Sub
End Class
