
''' <summary>
''' Shows a modal single-line entry dialog. The title, message and initial text come from the
''' ShowDialog overloads, and a length limit stored by MaxSize is applied when the dialog opens.
''' btOK accepts only text that is non-empty once trimmed. Result returns that same trimmed text.
''' </summary>
Public Class frmEnterName

    ''' <summary>
    ''' 32767 is the standard TextBox MaxLength default. MaxSize only stores a value here and
    ''' ShowDialog applies it, so MaxSize must be set before showing.
    ''' </summary>
    Private maxTextLenght As Integer = 32767

    Public WriteOnly Property MaxSize() As Integer
        Set(ByVal Value As Integer)
            maxTextLenght = Value
        End Set
    End Property

    Public Overloads Function ShowDialog(ByVal title As String, ByVal ErrorText As String, ByVal InputStr As String) As System.Windows.Forms.DialogResult
        Me.Text = title
        Label1.Text = ErrorText
        tbName.Text = InputStr
        tbName.MaxLength = maxTextLenght
        ' Selecting all and focusing the field lets the first keystroke replace the initial text.
        tbName.SelectAll()
        Me.ActiveControl = tbName
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(ByVal title As String, ByVal ErrorText As String) As System.Windows.Forms.DialogResult
        Return ShowDialog(title, ErrorText, "")
    End Function


    Public Overloads Function ShowDialog(ByVal title As String) As System.Windows.Forms.DialogResult
        Return ShowDialog(title, "", "")
    End Function

    Public Sub SetDescription(ByVal desc As String)
        lblDesc.Text = desc
    End Sub

    Public WriteOnly Property HideEntry() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' Setting False leaves any earlier masking in place.
                tbName.PasswordChar = "*"c
            End If
        End Set
    End Property

    Public ReadOnly Property Result() As String
        Get
            ' Trimmed the same way as the check in btOK_Click, so "  ab " returns "ab", and
            ' whitespace-only input never closes the dialog with OK.
            Return tbName.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' Enter also lands here through AcceptButton. btOK carries no DialogResult, since under Mono a
    ''' button's result closes the dialog before this handler runs; the handler sets it instead.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        If tbName.Text.Trim.Length = 0 Then
            Label1.Text = "La saisie est obligatoire"
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
