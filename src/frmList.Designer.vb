<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmList
    Inherits frmToolsBase

    'Form var√© pour remplacer Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE¬†: la proc√©dure suivante est requise par le Concepteur Windows Form
    'Elle peut √™tre modifi√©e √† l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas √† l'aide de l'√©diteur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmList))
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lstItems = New System.Windows.Forms.ListBox()
        Me.lblText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btCancel
        '
        resources.ApplyResources(Me.btCancel, "btCancel")
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Name = "btCancel"
        '
        'btOK
        '
        resources.ApplyResources(Me.btOK, "btOK")
        Me.btOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btOK.Name = "btOK"
        '
        'lstItems
        '
        resources.ApplyResources(Me.lstItems, "lstItems")
        Me.lstItems.Name = "lstItems"
        '
        'lblText
        '
        resources.ApplyResources(Me.lblText, "lblText")
        Me.lblText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblText.Name = "lblText"
        '
        'frmList
        '
        Me.AcceptButton = Me.btOK
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btCancel
        Me.ControlBox = False
        Me.Controls.Add(Me.lblText)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.lstItems)
        Me.Name = "frmList"
        Me.ResumeLayout(False)

    End Sub
    Protected Friend WithEvents btCancel As System.Windows.Forms.Button
    Protected Friend WithEvents lstItems As System.Windows.Forms.ListBox
    Protected Friend WithEvents btOK As System.Windows.Forms.Button
    Protected Friend WithEvents lblText As System.Windows.Forms.Label
End Class
