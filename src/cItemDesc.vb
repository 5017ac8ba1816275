''' <summary>
''' Types of item descriptors
''' </summary>
''' <remarks></remarks>
Public Enum ItemTypes
    tdict
End Enum

''' <summary>
''' Base of the item descriptors: the field width, the type, and the value that ProcessValue sets
''' from an input.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class cItemDesc
    ''' <summary>Field width, 0 if unknown</summary>
    Public ReadOnly Property Width As Integer

    Public ReadOnly Property ItemType As ItemTypes

    ''' <summary>Value set by ProcessValue</summary>
    Public Property Value As Object

    Protected Sub New(ByVal width As Integer, ByVal itemType As ItemTypes)
        Me.Width = width
        Me.ItemType = itemType
    End Sub

    ''' <summary>
    ''' Checks the input and sets the value from it
    ''' </summary>
    ''' <param name="input">Input to process</param>
    ''' <remarks></remarks>
    Public MustOverride Sub ProcessValue(ByVal input As String)
End Class
