<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterDate
   Inherits frmToolsBase

   'Form remplace la méthode Dispose pour nettoyer la liste des composants.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing AndAlso components IsNot Nothing Then
         components.Dispose()
      End If
      MyBase.Dispose(disposing)
   End Sub

   'Requise par le Concepteur Windows Form
   Private components As System.ComponentModel.IContainer

   'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
   'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
   'Ne la modifiez pas à l'aide de l'éditeur de code.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterDate))
      Me.btCancel = New System.Windows.Forms.Button
      Me.btOK = New System.Windows.Forms.Button
      Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
      Me.lblDesc = New System.Windows.Forms.Label
      Me.SuspendLayout()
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
      'DateTimePicker1
      '
      resources.ApplyResources(Me.DateTimePicker1, "DateTimePicker1")
      Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
      Me.DateTimePicker1.Name = "DateTimePicker1"
      '
      'lblDesc
      '
      resources.ApplyResources(Me.lblDesc, "lblDesc")
      Me.lblDesc.Name = "lblDesc"
      '
      'frmEnterDate
      '
      Me.AcceptButton = Me.btOK
      resources.ApplyResources(Me, "$this")
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.BackColor = System.Drawing.SystemColors.Control
      Me.CancelButton = Me.btCancel
      Me.Controls.Add(Me.lblDesc)
      Me.Controls.Add(Me.btCancel)
      Me.Controls.Add(Me.btOK)
      Me.Controls.Add(Me.DateTimePicker1)
      Me.Name = "frmEnterDate"
      Me.ResumeLayout(False)

   End Sub
   Friend WithEvents btCancel As System.Windows.Forms.Button
   Friend WithEvents btOK As System.Windows.Forms.Button
   Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
   Friend WithEvents lblDesc As System.Windows.Forms.Label
End Class
