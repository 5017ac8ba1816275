' Stand-in for ComponentOne's C1.Win.C1Input, which no registry serves here: the text box that the
' date and numeric edits share. It holds a Value, shows it in its format, and takes the typed text
' as the new Value when it is validated, refusing text that doesn't read or lies outside the
' PostValidation intervals with their ErrorMessage.
Public MustInherit Class C1TextBox
    Inherits TextBox
    Implements ISupportInitialize

    Private mValue As Object = DBNull.Value
    Private mFormatType As FormatTypeEnum
    Private mCustomFormat As String
    Private showingError As Boolean

    Public Event ValueChanged As EventHandler

    Public Property ImagePadding As Padding
    Public Property VisualStyleBaseStyle As VisualStyle
    Public ReadOnly Property PostValidation As New PostValidation

    ''' <summary>
    ''' DBNull when empty; Nothing is taken as DBNull. Raises ValueChanged when it changes.
    ''' </summary>
    Public Property Value As Object
        Get
            Return mValue
        End Get
        Set(value As Object)
            If value Is Nothing Then value = DBNull.Value
            Dim changed As Boolean = Not Object.Equals(value, mValue)
            mValue = value
            ShowValue()
            If changed Then RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Set
    End Property

    Public Property FormatType As FormatTypeEnum
        Get
            Return mFormatType
        End Get
        Set(value As FormatTypeEnum)
            mFormatType = value
            ShowValue()
        End Set
    End Property

    Public Property CustomFormat As String
        Get
            Return mCustomFormat
        End Get
        Set(value As String)
            mCustomFormat = value
            ShowValue()
        End Set
    End Property

    ''' <summary>
    ''' Takes the typed text as the Value (empty text gives DBNull). Returns False, after showing
    ''' the error message, when the text doesn't read or its value is outside the intervals.
    ''' </summary>
    Public Function ValidateText() As Boolean
        Dim newValue As Object = DBNull.Value
        If Text.Trim.Length > 0 Then
            newValue = ParseText(Text.Trim)
            If newValue Is Nothing OrElse Not PostValidation.Accepts(newValue) Then
                ' The focus leaves for the message box, which must not validate the text again.
                showingError = True
                Try
                    MessageBox.Show(If(PostValidation.ErrorMessage, "Valeur incorrecte: " & Text), Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    showingError = False
                End Try
                Return False
            End If
        End If
        Value = newValue
        Return True
    End Function

    Protected Overrides Sub OnValidating(e As CancelEventArgs)
        MyBase.OnValidating(e)
        If Not showingError AndAlso Not ValidateText() Then e.Cancel = True
    End Sub

    Private Sub ShowValue()
        If mValue Is DBNull.Value Then
            Text = ""
        Else
            Text = FormatValue(mValue)
        End If
    End Sub

    ''' <summary>The text shown for a value that isn't DBNull.</summary>
    Protected MustOverride Function FormatValue(value As Object) As String

    ''' <summary>The value read from a typed text, or Nothing when it doesn't read.</summary>
    Protected MustOverride Function ParseText(text As String) As Object

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class

''' <summary>The intervals a value must fall in, and the message shown when it doesn't.</summary>
Public Class PostValidation
    Public ReadOnly Property Intervals As New List(Of ValueInterval)
    Public Property ErrorMessage As String

    Friend Function Accepts(value As Object) As Boolean
        Return Intervals.Count = 0 OrElse Intervals.Any(Function(i) i.Contains(value))
    End Function
End Class

''' <summary>Inclusive bounds; a bound whose flag is False is left open.</summary>
Public Class ValueInterval
    Private ReadOnly min, max As Object
    Private ReadOnly useMin, useMax As Boolean

    Public Sub New(min As Object, max As Object, useMin As Boolean, useMax As Boolean)
        Me.min = min
        Me.max = max
        Me.useMin = useMin
        Me.useMax = useMax
    End Sub

    Friend Function Contains(value As Object) As Boolean
        Return (Not useMin OrElse CDbl(value) >= CDbl(min)) AndAlso (Not useMax OrElse CDbl(value) <= CDbl(max))
    End Function
End Class
