''' <summary>
''' Gathers messages, each with its level, and shows them together in one dialog.
''' </summary>
''' <remarks></remarks>
Public Class frmExtendedMessage

    Public Enum MessageLevel
        Fatal
        Attention
    End Enum

    Private nbFatal As Integer

    ''' <summary>
    ''' Adds a line built with String.Format, shown after its level
    ''' </summary>
    Public Sub AddLineFormat(ByVal level As MessageLevel, ByVal format As String, ByVal ParamArray args() As Object)
        If level = MessageLevel.Fatal Then nbFatal += 1
        lstMessages.Items.Add(level.ToString & ": " & String.Format(format, args))
    End Sub

    Public ReadOnly Property HasMessage As Boolean
        Get
            Return lstMessages.Items.Count > 0
        End Get
    End Property

    Public ReadOnly Property HasFatal As Boolean
        Get
            Return nbFatal > 0
        End Get
    End Property

    ''' <summary>
    ''' Shows Cancel beside OK
    ''' </summary>
    Public Property AllowCancel As Boolean
        Get
            Return btCancel.Visible
        End Get
        Set(ByVal value As Boolean)
            btCancel.Visible = value
        End Set
    End Property

    Public Overloads Function ShowDialog(ByVal title As String, ByVal description As String) As DialogResult
        Me.Text = title
        lblDescription.Text = description
        Return MyBase.ShowDialog()
    End Function

End Class
