''' <summary>
''' Element de liste avec valeur et ID
''' </summary>
''' <remarks></remarks>
Public Class cListItemStr
    ''' <summary>
    ''' Variable locale avec assesseur publique (?). "Value" au lieu de "mValue"
    ''' </summary>
    ''' <remarks></remarks>
    Private mValue As String

    ''' <summary>
    ''' This is a string identifier, unlike ListItem, whose ID is an Integer.
    ''' </summary>
    Private mID As String

    ''' <summary>
    ''' Initialisation avec valeur et ID
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="ID"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal value As String, ByVal ID As String)

        ' Both values are stored as given. There is no check, and Nothing is accepted.
        mValue = value
        mID = ID

    End Sub

    ''' <summary>
    ''' Initialisation par défaut de la valeur à vide
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Provide default init
        mValue = ""
        ' The default instance uses empty strings rather than Nothing, so ToString and ID
        ' return "" until set.
        mID = ""
    End Sub

    ''' <summary>
    ''' Accesseur de propriété en lecture-écriture sur l'ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ID() As String
        Get
            Return mID
        End Get

        Set(ByVal Value As String)
            mID = Value
        End Set
    End Property

    ''' <summary>
    ''' Accesseur de propriété en lecture-écriture sur la valeur
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Value() As String
        Get
            ' List controls show the ToString result. That displays this value, while ID stays
            ' hidden for the caller to read back.
            Return mValue
        End Get
        Set(ByVal Value As String)
            mValue = Value
        End Set
    End Property

    ''' <summary>
    ''' surcharge de on to string car classe et string ne peuvent se cumuler
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function toString() As String
        'c'est la valeur uniquement qui est affichée, pas l'ID.
        Return mValue
    End Function
End Class
