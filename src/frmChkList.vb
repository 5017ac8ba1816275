''' <summary>
''' Dialog that lets the user tick items from a bound list, or tick an "all" box instead, and
''' reports the choice through Result and Count. ShowDialog binds the list and starts with OK
''' disabled. Check events and the all box then drive overridable handlers that keep OK enabled only
''' while something is chosen. OK and Enter call ValidateSelection for a last check.
''' </summary>
Public Class frmChkList

    Public ReadOnly Property Result As List(Of ListItem)
        Get
            If chkAll.Checked Then
                Return lstItems.ListItems
            Else
                Return lstItems.CheckedListItems
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns -1 when the all box is ticked, so callers must read -1 as every item rather than as
    ''' a count.
    ''' </summary>
    Public Overridable ReadOnly Property Count As Integer
        Get
            If chkAll.Checked Then
                Return -1
            End If
            Return lstItems.CheckedItems.Count
        End Get

    End Property

    Public Overloads Function ShowDialog(titre As String, source As List(Of ListItem)) As DialogResult
        Text = titre
        lstItems.DataSource = source
        ' Binding selects the first item; without a selection, one click ticks any item.
        lstItems.ClearSelected()
        btOK.Enabled = False
        Return MyBase.ShowDialog
    End Function

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so CheckedItems still includes an item being
    ''' unticked. A count of 1 here therefore means the last ticked item is being cleared, and OK is
    ''' disabled.
    ''' </summary>
    Protected Overridable Sub ListSelectionChanged(checkAdded As Boolean)
        If checkAdded Then
            btOK.Enabled = True
            Exit Sub
        End If

        If lstItems.CheckedItems.Count = 1 Then
            btOK.Enabled = False
        Else
            btOK.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' While the all box is ticked, the list is disabled so that individual ticks cannot change the
    ''' result.
    ''' </summary>
    Protected Overridable Sub SelectAllItems()
        If chkAll.Checked Then
            btOK.Enabled = True
            lstItems.Enabled = False
        Else
            lstItems.Enabled = True
            If lstItems.CheckedItems.Count = 0 Then
                btOK.Enabled = False
            Else
                btOK.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Permet de faire un contrôle final avant de quitter la form.
    ''' </summary>
    Protected Overridable Sub ValidateSelection()
    End Sub

#Region "Events"
    Private Sub btOK_Click(sender As Object, e As EventArgs) _
    Handles btOK.Click
        ValidateSelection()
    End Sub

    Private Sub lstItems_ItemCheck(sender As Object, e As ItemCheckEventArgs) _
        Handles lstItems.ItemCheck
        ListSelectionChanged(e.NewValue = CheckState.Checked)
    End Sub
    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAll.CheckedChanged
        SelectAllItems()
    End Sub

    Private Sub frmChkList_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F4 toggles the all box only while it is visible; the change raises CheckedChanged and so
        ' runs SelectAllItems.
        If e.KeyCode = Keys.F4 Then
            If chkAll.Visible Then
                chkAll.Checked = Not chkAll.Checked
            End If
        End If

    End Sub

    Private Sub frmChkList_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter accepts only while OK is enabled; setting DialogResult ends the modal ShowDialog
        ' call.
        If e.KeyChar = ChrW(Keys.Return) Then
            If btOK.Enabled Then
                e.Handled = True
                ValidateSelection()
                DialogResult = System.Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub
#End Region

End Class
