<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterInterval
    Inherits Syvoza.slTools.frmToolsBase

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

    Friend WithEvents tbDe As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents tbA As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnterInterval))
        Me.tbDe = New C1.Win.C1Input.C1NumericEdit
        Me.tbA = New C1.Win.C1Input.C1NumericEdit
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btCancel = New System.Windows.Forms.Button
        Me.btOK = New System.Windows.Forms.Button
        CType(Me.tbDe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbDe
        '
        Me.tbDe.AutoOpen = False
        resources.ApplyResources(Me.tbDe, "tbDe")
        Me.tbDe.Calculator.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.tbDe.Calculator.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tbDe.Calculator.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        Me.tbDe.ImagePadding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.tbDe.Name = "tbDe"
        Me.tbDe.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Black
        '
        'tbA
        '
        Me.tbA.AutoOpen = False
        resources.ApplyResources(Me.tbA, "tbA")
        Me.tbA.ImagePadding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.tbA.Name = "tbA"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.btCancel, "btCancel")
        Me.btCancel.Name = "btCancel"
        '
        'btOK
        '
        resources.ApplyResources(Me.btOK, "btOK")
        Me.btOK.Name = "btOK"
        '
        'frmEnterInterval
        '
        resources.ApplyResources(Me, "$this")
        Me.CancelButton = Me.btCancel
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbA)
        Me.Controls.Add(Me.tbDe)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEnterInterval"
        CType(Me.tbDe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
