''' <summary>
''' Shows a modal text-entry dialog whose title, message label and initial text are filled by the
''' ShowDialog overloads. Callers may first set MaxLength, HideEntry and a description. Both btOK
''' and F8 go through ValidateForm, which closes the dialog with OK only when the text is not empty.
''' Result then returns the text as typed.
''' </summary>
Public Class frmEnterMultiline

    ''' <summary>
    ''' The shorter overloads forward here with empty strings, clearing the message label and
    ''' starting with an empty field.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal title As String, ByVal ErrorText As String, ByVal InputStr As String) As System.Windows.Forms.DialogResult
        Me.Text = title
        Label1.Text = ErrorText
        tbName.Text = InputStr
        Return MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(ByVal title As String) As System.Windows.Forms.DialogResult
        Return ShowDialog(title, "", "")
    End Function

    Public Overloads Function ShowDialog(ByVal title As String, ByVal ErrorText As String) As System.Windows.Forms.DialogResult
        Return ShowDialog(title, ErrorText, "")
    End Function

    Public Sub SetDescription(ByVal desc As String)
        lblDesc.Text = desc
    End Sub

    Public Property MaxLength() As Integer
        Get
            Return tbName.MaxLength
        End Get
        Set(ByVal Value As Integer)
            tbName.MaxLength = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting False does nothing, so once masked the field stays masked for this form instance.
    ''' </summary>
    Public WriteOnly Property HideEntry() As Boolean
        Set(ByVal Value As Boolean)
            If Value = True Then
                tbName.PasswordChar = "*"c
            End If
        End Set
    End Property


    Public ReadOnly Property Result() As String
        Get
            ' Returned untrimmed: text made only of spaces has a nonzero length, passes
            ' ValidateForm and comes back unchanged.
            Return tbName.Text
        End Get
    End Property

    Private Sub ValidateForm()
        If tbName.Text.Length = 0 Then
            ' Reuses the label that showed the ShowDialog message text for the required-entry
            ' error.
            Label1.Text = "La saisie est obligatoire"
            ' None keeps the dialog open; btOK carries no DialogResult of its own.
            Me.DialogResult = Windows.Forms.DialogResult.None
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ValidateForm()
    End Sub

    Private Sub frmEnterMultiline_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F8 is the keyboard path to the same validation as btOK; Handled stops further processing
        ' of the key.
        If e.KeyCode = Keys.F8 Then
            ValidateForm()
            e.Handled = True
        End If
    End Sub
End Class
