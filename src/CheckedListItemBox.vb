Imports System.ComponentModel

''' <summary>
''' Checked list box that contains a list of SyvoZa ListItem
''' </summary>
''' <remarks></remarks>
Public Class CheckedListItemBox
    Inherits DirectCheckedListBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal Container As IContainer)
        ' MyClass.New runs this class's parameterless constructor, so the display and value
        ' members are always set.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' Create a new instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.DisplayMember = "Value"
        ' These are property names on ListItem. If one is not found, the list falls back to
        ' ToString for display.
        Me.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' Get a ListItem at the specified index
    ''' </summary>
    ''' <param name="index">Index of the listitem (zero based)</param>
    ''' <returns>A ListItem</returns>
    ''' <remarks></remarks>
    Public Function GetListItem(ByVal index As Integer) As ListItem
        ' Throws if the item at index is not a ListItem.
        Return CType(Me.Items(index), ListItem)
    End Function

    ''' <summary>
    ''' Get the items as a generic list of ListItems
    ''' </summary>
    ''' <returns>Generic list of items</returns>
    ''' <remarks></remarks>
    Public Function ListItems() As List(Of ListItem)
        ' A copy taken now, so later changes to Items are not reflected. It throws on the first
        ' item that is not a ListItem.
        Return Me.Items.Cast(Of ListItem)().ToList()
    End Function

    ''' <summary>
    ''' Get the ID of the listitems as a generic list
    ''' </summary>
    ''' <returns>Generic list with the ID of checked items</returns>
    ''' <remarks></remarks>
    Public Overloads Function CheckedListItemIds() As List(Of Integer)
        Dim lst As New List(Of Integer)
        ' CheckedItems also holds indeterminate items, so their IDs are returned too.
        For Each li As ListItem In Me.CheckedItems
            lst.Add(li.ID)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Get the checked items as a generic list of ListItems
    ''' </summary>
    ''' <returns>Generic list with the checked items</returns>
    ''' <remarks></remarks>
    Public Overloads Function CheckedListItems() As List(Of ListItem)
        Dim lst As New List(Of ListItem)
        For Each li As ListItem In Me.CheckedItems
            lst.Add(li)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Set the checked items for the list
    ''' </summary>
    ''' <param name="lst">The list of items to check</param>
    ''' <remarks>lst contains the ID of the ListItem to check</remarks>
    Public Sub CheckListItems(ByVal lst As List(Of Integer))
        For i As Integer = 0 To Me.Items.Count - 1
            ' This only adds checks and never clears any. IDs absent from the list are ignored,
            ' and duplicates in lst are harmless.
            If lst.Contains(DirectCast(Me.Items(i), ListItem).ID) Then Me.SetItemChecked(i, True)
        Next
    End Sub

    ''' <summary>
    ''' Check whether a value is present in the list
    ''' </summary>
    ''' <param name="value">Value to find</param>
    ''' <returns>True if the value is present</returns>
    ''' <remarks></remarks>
    Public Function ContainsValue(ByVal value As String) As Boolean
        ' Returns False on an empty list.
        Return Me.Items.Cast(Of ListItem)().Any(Function(x As ListItem) x.Value = value)
    End Function
End Class
