' A dialog form that lays itself out around a message, then sets up to three buttons and an icon
' before it shows itself modally. ShowDialog first sizes the form to the label's width and height
' and centres the button panel. A Select on the button set then decides which of bt1, bt2 and bt3
' are visible, their captions, the DialogResult each returns, and which of them Enter and Escape
' trigger. Captions come from the public text fields when a caller has set them, and from
' resources otherwise. Because those fields are read only inside ShowDialog, they must be set
' before it is called.
Imports System.Windows.Forms

Public Class frmMessageBox

    ''' <summary>
    ''' A field left as Nothing makes ShowDialog use the resource caption; any other value set
    ''' before ShowDialog replaces that caption.
    ''' </summary>
    Public OkText As String
    Public CancelText As String
    Public YesText As String
    Public NoText As String

    Public Overloads Function ShowDialog(ByVal text As String, _
                                         ByVal caption As String, _
                                         ByVal buttons As SyvozaMessageBoxButtons, _
                                         ByVal icon As MessageBoxIcon) As DialogResult
        ' The text is set before the sizing steps below, which read the label's Right and Height.
        lblMessage.Text = text
        Me.Text = caption
        'message en lecture

        Me.Width = Math.Max(lblMessage.Right + 20, Me.MinimumSize.Width) 'taille à la fin du texte plus marge

        ' Centres the button panel in the bottom panel; with widths of 400 and 250 it lands at 75.
        pnlButton.Left = (pnlBas.Width - pnlButton.Width) / 2

        Dim heightTextFrame As Integer
        ' The message must fit in the client area above the bottom panel, with a 20-pixel margin.
        heightTextFrame = Me.ClientRectangle.Height - pnlBas.Height
        Dim heightText As Integer
        heightText = lblMessage.Height

        ' Example: a client height of 150 and a bottom panel of 50 give a frame of 100; a label 95
        ' high exceeds 80, so the form grows by 15 and the frame becomes 115.
        If heightText > heightTextFrame - 20 Then
            Me.Height = Me.Height + (heightText - heightTextFrame + 20)
            heightTextFrame = heightText + 20
        End If

        ' Centres the label vertically in the frame. With the figures above its Top becomes 10,
        ' and a label 40 high in an unchanged frame of 100 gets 30.
        lblMessage.Top = (heightTextFrame - heightText) / 2

        Select Case buttons
            ' With a single button, bt2 in the middle slot serves as both AcceptButton and
            ' CancelButton, so Enter and Escape both return OK.
            Case SyvozaMessageBoxButtons.OK
                bt1.Visible = False
                bt3.Visible = False
                If OkText Is Nothing Then
                    bt2.Text = My.Resources.TxtOK
                Else
                    bt2.Text = OkText
                End If
                bt2.DialogResult = DialogResult.OK
                Me.AcceptButton = bt2
                Me.CancelButton = bt2
            Case SyvozaMessageBoxButtons.OKCancel
                bt3.Visible = False
                ' With bt3 hidden, the two remaining buttons move to the positions of the bt1Ref
                ' and bt2Ref controls.
                bt1.Left = bt1Ref.Left
                bt2.Left = bt2Ref.Left
                If OkText Is Nothing Then
                    bt1.Text = My.Resources.TxtOK
                Else
                    bt1.Text = OkText
                End If
                bt1.DialogResult = DialogResult.OK
                Me.AcceptButton = bt1
                If CancelText Is Nothing Then
                    bt2.Text = My.Resources.TxtAnnuler
                Else
                    bt2.Text = CancelText
                End If
                bt2.DialogResult = DialogResult.Cancel
                Me.CancelButton = bt2

            ' Enter triggers Yes; no CancelButton is assigned in this case.
            Case SyvozaMessageBoxButtons.YesNo
                bt3.Visible = False
                bt1.Left = bt1Ref.Left
                bt2.Left = bt2Ref.Left
                If YesText Is Nothing Then
                    bt1.Text = My.Resources.TxtOui
                Else
                    bt1.Text = YesText
                End If
                bt1.DialogResult = DialogResult.Yes
                Me.AcceptButton = bt1
                If NoText Is Nothing Then
                    bt2.Text = My.Resources.TxtNon
                Else
                    bt2.Text = NoText
                End If
                bt2.DialogResult = DialogResult.No

            ' Same captions and results as YesNo; only AcceptButton differs, so Enter returns No.
            Case SyvozaMessageBoxButtons.NoYes
                bt3.Visible = False
                bt1.Left = bt1Ref.Left
                bt2.Left = bt2Ref.Left
                If YesText Is Nothing Then
                    bt1.Text = My.Resources.TxtOui
                Else
                    bt1.Text = YesText
                End If
                bt1.DialogResult = DialogResult.Yes
                If NoText Is Nothing Then
                    bt2.Text = My.Resources.TxtNon
                Else
                    bt2.Text = NoText
                End If
                bt2.DialogResult = DialogResult.No
                Me.AcceptButton = bt2

            ' All three buttons stay at their designed positions; Escape returns Cancel through
            ' bt3.
            Case SyvozaMessageBoxButtons.YesNoCancel
                If YesText Is Nothing Then
                    bt1.Text = My.Resources.TxtOui
                Else
                    bt1.Text = YesText
                End If
                bt1.DialogResult = DialogResult.Yes
                Me.AcceptButton = bt1
                If NoText Is Nothing Then
                    bt2.Text = My.Resources.TxtNon
                Else
                    bt2.Text = NoText
                End If
                bt2.DialogResult = DialogResult.No
                If CancelText Is Nothing Then
                    bt3.Text = My.Resources.TxtAnnuler
                Else
                    bt3.Text = CancelText
                End If
                bt3.DialogResult = DialogResult.Cancel
                Me.CancelButton = bt3


            Case SyvozaMessageBoxButtons.NoYesCancel
                If YesText Is Nothing Then
                    bt1.Text = My.Resources.TxtOui
                Else
                    bt1.Text = YesText
                End If
                bt1.DialogResult = DialogResult.Yes
                If NoText Is Nothing Then
                    bt2.Text = My.Resources.TxtNon
                Else
                    bt2.Text = NoText
                End If
                bt2.DialogResult = DialogResult.No
                Me.AcceptButton = bt2
                If CancelText Is Nothing Then
                    bt3.Text = My.Resources.TxtAnnuler
                Else
                    bt3.Text = CancelText
                End If
                bt3.DialogResult = DialogResult.Cancel
                Me.CancelButton = bt3


            ' Only Enter is mapped here, to Retry; no CancelButton is assigned.
            Case SyvozaMessageBoxButtons.AbortRetryIgnore

                bt1.Text = My.Resources.TxtInterrompre
                bt1.DialogResult = DialogResult.Abort
                bt2.Text = My.Resources.TxtReessayer
                bt2.DialogResult = DialogResult.Retry
                Me.AcceptButton = bt2

                bt3.Text = My.Resources.TxtIgnorer
                bt3.DialogResult = DialogResult.Ignore

        End Select

        ' MessageBoxIcon.None leaves pbMessage with the image it already has.
        Select Case icon
            Case MessageBoxIcon.Error
                pbMessage.Image = My.Resources._error
            Case MessageBoxIcon.Exclamation
                pbMessage.Image = My.Resources.Alert
            Case MessageBoxIcon.Question
                pbMessage.Image = My.Resources.Question
            Case MessageBoxIcon.Information
                pbMessage.Image = My.Resources.Information
            Case MessageBoxIcon.None

        End Select


        ' Shows the prepared form modally and returns the DialogResult that ends it, such as the
        ' one set on the clicked button.
        Return MyBase.ShowDialog

    End Function

End Class
