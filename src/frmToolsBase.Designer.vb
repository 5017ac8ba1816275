<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToolsBase
   Inherits System.Windows.Forms.Form

   Protected WithEvents tTip As System.Windows.Forms.ToolTip
   Private components As System.ComponentModel.IContainer

   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         MyBase.Dispose(disposing)
      End Try
   End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolsBase))
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'tTip
        '
        Me.tTip.IsBalloon = True
        Me.tTip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.tTip.ToolTipTitle = "Aide contextuelle"
        '
        'frmToolsBase
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToolsBase"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

End Class
