<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessageBox
    Inherits Syvoza.slTools.frmToolsBase

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessageBox))
        Me.lblMessage = New System.Windows.Forms.Label
        Me.pnlBas = New System.Windows.Forms.Panel
        Me.pnlButton = New System.Windows.Forms.Panel
        Me.bt3 = New System.Windows.Forms.Button
        Me.bt2 = New System.Windows.Forms.Button
        Me.bt1 = New System.Windows.Forms.Button
        Me.bt2Ref = New System.Windows.Forms.Button
        Me.bt1Ref = New System.Windows.Forms.Button
        Me.pbMessage = New System.Windows.Forms.PictureBox
        Me.pnlBas.SuspendLayout()
        Me.pnlButton.SuspendLayout()
        CType(Me.pbMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        resources.ApplyResources(Me.lblMessage, "lblMessage")
        Me.lblMessage.Name = "lblMessage"
        '
        'pnlBas
        '
        Me.pnlBas.Controls.Add(Me.pnlButton)
        resources.ApplyResources(Me.pnlBas, "pnlBas")
        Me.pnlBas.Name = "pnlBas"
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.bt3)
        Me.pnlButton.Controls.Add(Me.bt2)
        Me.pnlButton.Controls.Add(Me.bt1)
        Me.pnlButton.Controls.Add(Me.bt2Ref)
        Me.pnlButton.Controls.Add(Me.bt1Ref)
        resources.ApplyResources(Me.pnlButton, "pnlButton")
        Me.pnlButton.Name = "pnlButton"
        '
        'bt3
        '
        resources.ApplyResources(Me.bt3, "bt3")
        Me.bt3.Name = "bt3"
        Me.bt3.UseVisualStyleBackColor = True
        '
        'bt2
        '
        resources.ApplyResources(Me.bt2, "bt2")
        Me.bt2.Name = "bt2"
        Me.bt2.UseVisualStyleBackColor = True
        '
        'bt1
        '
        resources.ApplyResources(Me.bt1, "bt1")
        Me.bt1.Name = "bt1"
        Me.bt1.UseVisualStyleBackColor = True
        '
        'bt2Ref
        '
        resources.ApplyResources(Me.bt2Ref, "bt2Ref")
        Me.bt2Ref.Name = "bt2Ref"
        Me.bt2Ref.UseVisualStyleBackColor = True
        '
        'bt1Ref
        '
        resources.ApplyResources(Me.bt1Ref, "bt1Ref")
        Me.bt1Ref.Name = "bt1Ref"
        Me.bt1Ref.UseVisualStyleBackColor = True
        '
        'pbMessage
        '
        resources.ApplyResources(Me.pbMessage, "pbMessage")
        Me.pbMessage.Name = "pbMessage"
        Me.pbMessage.TabStop = False
        '
        'frmMessageBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlBas)
        Me.Controls.Add(Me.pbMessage)
        Me.Controls.Add(Me.lblMessage)
        Me.Name = "frmMessageBox"
        Me.TopMost = True
        Me.pnlBas.ResumeLayout(False)
        Me.pnlButton.ResumeLayout(False)
        CType(Me.pbMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents pbMessage As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBas As System.Windows.Forms.Panel
    Friend WithEvents bt1 As System.Windows.Forms.Button
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents bt3 As System.Windows.Forms.Button
    Friend WithEvents bt2 As System.Windows.Forms.Button
    Friend WithEvents bt2Ref As System.Windows.Forms.Button
    Friend WithEvents bt1Ref As System.Windows.Forms.Button

End Class
