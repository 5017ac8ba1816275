Imports System.Data.Common

Partial Class ExceptionSQL
   Inherits System.Windows.Forms.Form

   'Form remplace la méthode Dispose pour nettoyer la liste des composants.
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Requise par le Concepteur Windows Form
   Private components As System.ComponentModel.IContainer

   Friend WithEvents pnlError As System.Windows.Forms.Panel
   Friend WithEvents btMore As System.Windows.Forms.Button
   Friend WithEvents btTerminate As System.Windows.Forms.Button
   Friend WithEvents Label6 As System.Windows.Forms.Label
   Friend WithEvents Label5 As System.Windows.Forms.Label
   Friend WithEvents textException As System.Windows.Forms.TextBox
   Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
   Friend WithEvents btRetry As System.Windows.Forms.Button
   'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
   'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
   'Ne la modifiez pas à l'aide de l'éditeur de code.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExceptionSQL))
      Me.pnlError = New System.Windows.Forms.Panel
      Me.PictureBox1 = New System.Windows.Forms.PictureBox
      Me.btRetry = New System.Windows.Forms.Button
      Me.btMore = New System.Windows.Forms.Button
      Me.btTerminate = New System.Windows.Forms.Button
      Me.Label6 = New System.Windows.Forms.Label
      Me.Label5 = New System.Windows.Forms.Label
      Me.textException = New System.Windows.Forms.TextBox
      Me.pnlError.SuspendLayout()
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnlError
      '
      Me.pnlError.Controls.Add(Me.PictureBox1)
      Me.pnlError.Controls.Add(Me.btRetry)
      Me.pnlError.Controls.Add(Me.btMore)
      Me.pnlError.Controls.Add(Me.btTerminate)
      Me.pnlError.Controls.Add(Me.Label6)
      Me.pnlError.Controls.Add(Me.Label5)
      resources.ApplyResources(Me.pnlError, "pnlError")
      Me.pnlError.Name = "pnlError"
      '
      'PictureBox1
      '
      Me.PictureBox1.Image = My.Resources.Resources.Disconnect
      resources.ApplyResources(Me.PictureBox1, "PictureBox1")
      Me.PictureBox1.Name = "PictureBox1"
      Me.PictureBox1.TabStop = False
      '
      'btRetry
      '
      resources.ApplyResources(Me.btRetry, "btRetry")
      Me.btRetry.DialogResult = System.Windows.Forms.DialogResult.Retry
      Me.btRetry.Name = "btRetry"
      '
      'btMore
      '
      resources.ApplyResources(Me.btMore, "btMore")
      Me.btMore.Name = "btMore"
      '
      'btTerminate
      '
      resources.ApplyResources(Me.btTerminate, "btTerminate")
      Me.btTerminate.DialogResult = System.Windows.Forms.DialogResult.Abort
      Me.btTerminate.Name = "btTerminate"
      '
      'Label6
      '
      resources.ApplyResources(Me.Label6, "Label6")
      Me.Label6.Name = "Label6"
      '
      'Label5
      '
      resources.ApplyResources(Me.Label5, "Label5")
      Me.Label5.Name = "Label5"
      '
      'textException
      '
      resources.ApplyResources(Me.textException, "textException")
      Me.textException.Name = "textException"
      Me.textException.ReadOnly = True
      '
      'ExceptionSQL
      '
      resources.ApplyResources(Me, "$this")
      Me.BackColor = System.Drawing.Color.DarkGray
      Me.Controls.Add(Me.textException)
      Me.Controls.Add(Me.pnlError)
      Me.Name = "ExceptionSQL"
      Me.pnlError.ResumeLayout(False)
      Me.pnlError.PerformLayout()
      CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

End Class
