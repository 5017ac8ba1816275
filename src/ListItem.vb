''' <summary>
''' Pairs a display string with an integer ID. ToString returns only the string, so anything that
''' formats the item shows the text and not the ID.
''' </summary>
Public Class ListItem
    ' Maintains list data NB - not user accessible
    Private mValue As String
    Private mID As Integer

    Public Sub New(ByVal value As String, ByVal ID As Integer)
        mValue = value
        mID = ID
    End Sub

    ''' <summary>
    ''' mID is not set here, so it keeps the Integer default of 0.
    ''' </summary>
    Public Sub New()
        ' Provide default init
        mValue = ""
    End Sub

    Public Property ID() As Integer
        Get
            Return mID
        End Get

        Set(ByVal Value As Integer)
            mID = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return mValue
        End Get
        Set(ByVal Value As String)
            mValue = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return mValue
    End Function
End Class
