Imports System.ComponentModel

''' <summary>
''' Checked list box that applies the check without the user having to
''' hit again the checkbox after having clicked on the text.
''' </summary>
''' <remarks></remarks>
Public Class DirectCheckedListBox
    Inherits System.Windows.Forms.CheckedListBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal Container As IContainer)
        ' Adding to the container ties disposal to it.
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    ''' <summary>
    ''' Instantiate a new element
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        'This call is required by the Windows.Forms Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' -1 means no selection recorded yet.
    ''' </summary>
    Private currentIndex As Integer = -1

    ''' <summary>
    ''' Capture the currenty selected index
    ''' </summary>
    ''' <param name="e">Event parameter</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As System.EventArgs)
        MyBase.OnSelectedIndexChanged(e)
        ' Updated after the base has raised SelectedIndexChanged, so handlers of that event still
        ' see the old index here.
        currentIndex = Me.SelectedIndex
    End Sub

    ''' <summary>
    ''' Change the checked value immediately without the user having to hit the checkbox again
    ''' </summary>
    ''' <param name="e">Mouse event parameters</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The item is toggled, and MouseClick is raised, only when the selection differs from the
        ' recorded index. Otherwise the base handler is skipped.
        If currentIndex <> Me.SelectedIndex Then
            If Me.CheckedIndices.Contains(Me.SelectedIndex) Then
                Me.SetItemChecked(Me.SelectedIndex, False)
            Else
                Me.SetItemChecked(Me.SelectedIndex, True)
            End If
            MyBase.OnMouseClick(e)
        End If
    End Sub

    ''' <summary>
    ''' Uncheck all rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UncheckAll()
        ' SetItemChecked raises ItemCheck once per item. An empty list does nothing.
        For i As Integer = 0 To Me.Items.Count - 1
            Me.SetItemChecked(i, False)
        Next
    End Sub

    ''' <summary>
    ''' Check all rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckAll()
        For i As Integer = 0 To Me.Items.Count - 1
            Me.SetItemChecked(i, True)
        Next
    End Sub

End Class
