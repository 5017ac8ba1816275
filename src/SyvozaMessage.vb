' Static entry points that build a frmMessageBox for a single call, hand it the text, caption,
' button set and icon, and return the DialogResult the user chose. Overloads taking two or three
' lines join them with vbNewLine into one message. Overloads without a button set or icon use a
' single OK button with MessageBoxIcon.Error. Each call creates its own form inside a Using block,
' so nothing is shared between calls and the form is disposed once ShowDialog returns.
Imports System.Windows.Forms

Public NotInheritable Class SyvozaMessage

    ''' <summary>
    ''' The private constructor stops instances from being created, so callers can only use the
    ''' Shared Show overloads.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "Show overloads"
    'Show overloads
    Public Overloads Shared Function Show(ByVal text As String, _
                                          ByVal caption As String) As DialogResult
        ' The result is assigned to the function name rather than returned, so the Using block
        ' still disposes the dialog before the function exits with that value.
        Using mesbox As New frmMessageBox
            Show = mesbox.ShowDialog(text, caption, _
                                     SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
        End Using
    End Function

    Public Overloads Shared Function Show(ByVal line1 As String, _
                                          ByVal line2 As String, _
                                          ByVal caption As String) As DialogResult
        Using mesbox As New frmMessageBox
            ' Example: line1 "A" and line2 "B" become "A", a newline, then "B" in one label text,
            ' which frmMessageBox then sizes the form around.
            Show = mesbox.ShowDialog(line1 & vbNewLine & line2, caption, _
                                     SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
        End Using
    End Function

    Public Overloads Shared Function Show(ByVal line1 As String, _
                                          ByVal line2 As String, _
                                          ByVal line3 As String, _
                                          ByVal caption As String) As DialogResult
        Using mesbox As New frmMessageBox
            Show = mesbox.ShowDialog(line1 & vbNewLine & line2 & vbNewLine & line3, caption, _
                                     SyvozaMessageBoxButtons.OK, MessageBoxIcon.Error)
        End Using
    End Function

    'args Complete
    Public Overloads Shared Function Show(ByVal text As String, _
                                          ByVal caption As String, _
                                          ByVal buttons As SyvozaMessageBoxButtons, _
                                          ByVal icon As MessageBoxIcon) As DialogResult
        ' This overload and the two after it let callers choose the buttons and icon; the three
        ' above fix them to OK and the error icon.
        Using mesbox As New frmMessageBox
            Show = mesbox.ShowDialog(text, caption, buttons, icon)
        End Using
    End Function

    'args Complete
    Public Overloads Shared Function Show(ByVal line1 As String, _
                                          ByVal line2 As String, _
                                          ByVal caption As String, _
                                          ByVal buttons As SyvozaMessageBoxButtons, _
                                          ByVal icon As MessageBoxIcon) As DialogResult
        Using mesbox As New frmMessageBox
            Show = mesbox.ShowDialog(line1 & vbNewLine & line2, caption, buttons, icon)
        End Using
    End Function

    'args Complete
    Public Overloads Shared Function Show(ByVal line1 As String, _
                                          ByVal line2 As String, _
                                          ByVal line3 As String, _
                                          ByVal caption As String, _
                                          ByVal buttons As SyvozaMessageBoxButtons, _
                                          ByVal icon As MessageBoxIcon) As DialogResult
        Using mesbox As New frmMessageBox
            Show = mesbox.ShowDialog(line1 & vbNewLine & line2 & vbNewLine & line3, caption, buttons, icon)
        End Using
    End Function
#End Region

End Class

''' <summary>
''' Button sets of frmMessageBox. NoYes and NoYesCancel show the same buttons as YesNo and
''' YesNoCancel with No as the Enter default.
''' </summary>
Public Enum SyvozaMessageBoxButtons
    ''' <summary>
    ''' Each value selects one Case in frmMessageBox.ShowDialog, which decides the visible buttons,
    ''' their captions and the DialogResult each returns.
    ''' </summary>
    OK
    OKCancel
    YesNo
    NoYes
    YesNoCancel
    NoYesCancel
    ''' <summary>
    ''' AbortRetryIgnore always takes its captions from resources; the OkText, YesText, NoText and
    ''' CancelText fields of frmMessageBox are not read for it.
    ''' </summary>
    AbortRetryIgnore
End Enum
