<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExceptionMail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbSubject As System.Windows.Forms.TextBox
    Friend WithEvents tbFrom As System.Windows.Forms.TextBox
    Friend WithEvents label3 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tbMsg As System.Windows.Forms.TextBox
    Friend WithEvents gbMailParam As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btTerminate As System.Windows.Forms.Button
    Friend WithEvents pnlError As System.Windows.Forms.Panel
    Friend WithEvents chkMail As System.Windows.Forms.CheckBox
    Friend WithEvents btRetry As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents textException As System.Windows.Forms.TextBox
    Friend WithEvents chkAttachScreenShot As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents gbErrorDetail As System.Windows.Forms.GroupBox
    Friend WithEvents tTip As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbCompany As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExceptionMail))
        Me.pnlError = New System.Windows.Forms.Panel
        Me.btMore = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkMail = New System.Windows.Forms.CheckBox
        Me.btRetry = New System.Windows.Forms.Button
        Me.btTerminate = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.tbSubject = New System.Windows.Forms.TextBox
        Me.tbFrom = New System.Windows.Forms.TextBox
        Me.label3 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.tbMsg = New System.Windows.Forms.TextBox
        Me.gbMailParam = New System.Windows.Forms.GroupBox
        Me.chkAttachScreenShot = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.textException = New System.Windows.Forms.TextBox
        Me.gbErrorDetail = New System.Windows.Forms.GroupBox
        Me.tTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbCompany = New System.Windows.Forms.TextBox
        Me.pnlError.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMailParam.SuspendLayout()
        Me.gbErrorDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlError
        '
        Me.pnlError.Controls.Add(Me.btMore)
        Me.pnlError.Controls.Add(Me.PictureBox1)
        Me.pnlError.Controls.Add(Me.chkMail)
        Me.pnlError.Controls.Add(Me.btRetry)
        Me.pnlError.Controls.Add(Me.btTerminate)
        Me.pnlError.Controls.Add(Me.Label6)
        Me.pnlError.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.pnlError, "pnlError")
        Me.pnlError.Name = "pnlError"
        '
        'btMore
        '
        resources.ApplyResources(Me.btMore, "btMore")
        Me.btMore.Name = "btMore"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources._error
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'chkMail
        '
        resources.ApplyResources(Me.chkMail, "chkMail")
        Me.chkMail.Name = "chkMail"
        '
        'btRetry
        '
        resources.ApplyResources(Me.btRetry, "btRetry")
        Me.btRetry.Name = "btRetry"
        '
        'btTerminate
        '
        resources.ApplyResources(Me.btTerminate, "btTerminate")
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
        'tbSubject
        '
        resources.ApplyResources(Me.tbSubject, "tbSubject")
        Me.tbSubject.Name = "tbSubject"
        '
        'tbFrom
        '
        resources.ApplyResources(Me.tbFrom, "tbFrom")
        Me.tbFrom.Name = "tbFrom"
        '
        'label3
        '
        resources.ApplyResources(Me.label3, "label3")
        Me.label3.Name = "label3"
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Gainsboro
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'tbMsg
        '
        resources.ApplyResources(Me.tbMsg, "tbMsg")
        Me.tbMsg.Name = "tbMsg"
        '
        'gbMailParam
        '
        Me.gbMailParam.Controls.Add(Me.Label2)
        Me.gbMailParam.Controls.Add(Me.tbCompany)
        Me.gbMailParam.Controls.Add(Me.tbSubject)
        Me.gbMailParam.Controls.Add(Me.chkAttachScreenShot)
        Me.gbMailParam.Controls.Add(Me.label3)
        Me.gbMailParam.Controls.Add(Me.label1)
        Me.gbMailParam.Controls.Add(Me.tbFrom)
        Me.gbMailParam.Controls.Add(Me.Label7)
        Me.gbMailParam.Controls.Add(Me.tbMsg)
        resources.ApplyResources(Me.gbMailParam, "gbMailParam")
        Me.gbMailParam.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gbMailParam.Name = "gbMailParam"
        Me.gbMailParam.TabStop = False
        '
        'chkAttachScreenShot
        '
        resources.ApplyResources(Me.chkAttachScreenShot, "chkAttachScreenShot")
        Me.chkAttachScreenShot.Name = "chkAttachScreenShot"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'textException
        '
        resources.ApplyResources(Me.textException, "textException")
        Me.textException.Name = "textException"
        Me.textException.ReadOnly = True
        '
        'gbErrorDetail
        '
        Me.gbErrorDetail.Controls.Add(Me.textException)
        resources.ApplyResources(Me.gbErrorDetail, "gbErrorDetail")
        Me.gbErrorDetail.Name = "gbErrorDetail"
        Me.gbErrorDetail.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'tbCompany
        '
        resources.ApplyResources(Me.tbCompany, "tbCompany")
        Me.tbCompany.Name = "tbCompany"
        '
        'ExceptionMail
        '
        resources.ApplyResources(Me, "$this")
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.Controls.Add(Me.gbErrorDetail)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.gbMailParam)
        Me.Controls.Add(Me.pnlError)
        Me.Name = "ExceptionMail"
        Me.pnlError.ResumeLayout(False)
        Me.pnlError.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMailParam.ResumeLayout(False)
        Me.gbMailParam.PerformLayout()
        Me.gbErrorDetail.ResumeLayout(False)
        Me.gbErrorDetail.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btMore As System.Windows.Forms.Button
End Class
