''' <summary>
''' Modal single-choice list. The ShowDialog overloads bind strings, ListItem lists or a
''' string-to-integer dictionary, apply an optional default selection, and block until the form
''' closes. The choice is read afterwards through Result (display text), ResultValue (bound value)
''' and ResultLine (index). Double-click, OK and digit keys 1 to 9 call the overridable ProcessOK
''' hook; double-click and digits also set DialogResult to OK themselves.
''' </summary>
Public Class frmList
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property DefaultSelection As Object
        Private Get
            Return mDefaultSelection
        End Get
        Set(value As Object)
            mDefaultSelection = value
        End Set
    End Property
    Private mDefaultSelection As Object

    ''' <summary>
    ''' -1 means no default index. The index is also ignored when DefaultSelection is set or when it
    ''' lies past the end of the list.
    ''' </summary>
    Public Property DefaultIndex As Integer = -1

    Public Property Description As String
        Private Get
            Return lblText.Text
        End Get
        Set(value As String)
            lblText.Text = value
        End Set
    End Property
    Public WriteOnly Property CancelButtonLabel As String

        Set(value As String)
            btCancel.Text = value
        End Set
    End Property


    Public ReadOnly Property Result As String
        Get
            Return lstItems.Text
        End Get
    End Property
    Public ReadOnly Property ResultValue As Object
        Get
            Return lstItems.SelectedValue
        End Get
    End Property

    Public ReadOnly Property ResultLine As Integer
        Get
            Return lstItems.SelectedIndex
        End Get
    End Property
    
    Public Sub BigSize()
        lstItems.Font = New Font(lstItems.Font.FontFamily, 12, FontStyle.Regular)
    End Sub

    Overloads Function ShowDialog(titre As String, source As List(Of ListItem)) As DialogResult
        ' ListItem lists display their Value member and use ID as the selected value.
        Return ShowDialog(titre, source, "Value", "ID")
    End Function

    Overloads Function ShowDialog(titre As String, source As Dictionary(Of String, Integer)) As DialogResult
        ' The dictionary is wrapped in a BindingSource so its pairs can be bound: keys are
        ' displayed and the integers become the values.
        Return ShowDialog(titre, New BindingSource(source, Nothing), "Key", "Value")
    End Function
    Overloads Function ShowDialog(titre As String, source As Object, disp As String, value As String) As DialogResult
        Text = titre
        ' The display and value members are set before DataSource so the binding uses them from
        ' the start.
        lstItems.DisplayMember = disp
        lstItems.ValueMember = value
        lstItems.DataSource = source

        ' DefaultSelection takes precedence over DefaultIndex; the string overloads below apply
        ' neither.
        If (DefaultSelection IsNot Nothing) Then
            lstItems.SelectedValue = DefaultSelection
        ElseIf DefaultIndex <> -1 AndAlso DefaultIndex < lstItems.Items.Count Then
            lstItems.SelectedIndex = DefaultIndex
        End If
        RefreshListPosition()
        Return MyBase.ShowDialog
    End Function
    Overloads Function ShowDialog(titre As String, source As String()) As DialogResult
        Text = titre
        lstItems.DataSource = source
        RefreshListPosition()
        Return MyBase.ShowDialog
    End Function
    Overloads Function ShowDialog(titre As String, source As List(Of String)) As DialogResult
        Text = titre
        lstItems.DataSource = source
        RefreshListPosition()
        Return MyBase.ShowDialog
    End Function
    Private Sub RefreshListPosition()
        ' With no description, the label is hidden and the list moves up and grows by the label's
        ' height. The Top comparison makes this happen once per form, so repeated ShowDialog calls
        ' do not keep lengthening the list.
        If lblText.Text.Length = 0 Then
            If lstItems.Top <> lblText.Top Then
                lblText.Visible = False
                lstItems.Top = lblText.Top
                lstItems.Height += lblText.Height
            End If
        End If

    End Sub
    Protected Overridable Sub ProcessOK()
    End Sub

#Region "Events"
    Private Sub lstitems_DoubleClick(sender As Object, e As EventArgs) _
Handles lstItems.DoubleClick
        ProcessOK()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) _
    Handles btOK.Click
        ProcessOK()
    End Sub

    Private Sub lstItems_KeyDown(sender As Object, e As KeyEventArgs) _
    Handles lstItems.KeyDown
        Dim ind As Integer

        ' Return is marked handled and does nothing else in this handler.
        If e.KeyCode = Keys.Return Then
            e.Handled = True
            Exit Sub
        End If

        ' Top-row digits map to zero-based indexes, so D3 gives 2 and selects and accepts the
        ' third item; a digit past the end of the list is ignored.
        If e.KeyCode >= Keys.D1 And e.KeyCode <= Keys.D9 Then
            ind = e.KeyCode - Keys.D1
            If lstItems.Items.Count > ind Then
                lstItems.SelectedIndex = ind
                e.Handled = True
                ProcessOK()
                DialogResult = Windows.Forms.DialogResult.OK
            End If

        ElseIf e.KeyCode >= Keys.NumPad1 And e.KeyCode <= Keys.NumPad9 Then
            ind = e.KeyCode - Keys.NumPad1
            If lstItems.Items.Count > ind Then
                lstItems.SelectedIndex = ind
                e.Handled = True
                ProcessOK()
                DialogResult = Windows.Forms.DialogResult.OK
            End If

        End If


    End Sub
#End Region

End Class
