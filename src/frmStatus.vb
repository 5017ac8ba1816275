''' <summary>
''' A modeless status window that shows a message next to one of several images, with an optional
''' progress bar and cancel button. The progress bar's visibility is tied to the form's height. The
''' constructor hides the bar and removes 30 pixels, and ShowProgress adds or removes them again
''' only when the bar's visibility actually changes. Callers set the properties and then call Show
''' with the message. A click on the cancel button is reported through the CancelPressed event and
''' does not close the form.
''' </summary>
Public Class frmStatus

    Public Enum StatusImageEnum
        connect
        sync
        exec
        db
        cardMachine
        print
    End Enum

    'Declare a cancel pressed event in the form to let
    'the calling function be aware that status is no longer needed
    Public Event CancelPressed(ByVal sender As Object, _
                               ByVal e As System.EventArgs)
    ''' <summary>
    ''' Read only by Show, so it must be set before Show to centre on the parent rather than on the
    ''' screen.
    ''' </summary>
    Private _centerParent As Boolean = False

    Public Sub New()
        InitializeComponent()
        pbStatus.Image = My.Resources.exec
        ' Starts in the compact layout that goes with the progress bar being hidden below.
        Me.Height = Me.Height - 30
        pbOperation.Visible = False
        btCancel.Visible = False
    End Sub

    Public Property DisplayImage() As StatusImageEnum
        Get
            Return StatusImageEnum.connect
        End Get
        Set(ByVal Value As StatusImageEnum)
            ' After the image is swapped, the label is laid out again. With pbStatus at left 10
            ' and width 48, the label starts at 64, and in a form 400 wide its width becomes 326.
            Select Case Value
                Case StatusImageEnum.connect
                    pbStatus.Image = My.Resources.connect
                Case StatusImageEnum.sync
                    pbStatus.Image = My.Resources.Sync
                Case StatusImageEnum.exec
                    pbStatus.Image = My.Resources.exec
                Case StatusImageEnum.db
                    pbStatus.Image = My.Resources.DB
                Case StatusImageEnum.cardMachine
                    pbStatus.Image = My.Resources.card_machine
                Case StatusImageEnum.print
                    pbStatus.Image = My.Resources.Print
            End Select
            'image reduite
            lblStatus.Left = pbStatus.Left + pbStatus.Width + 6
            'msg image
            lblStatus.Width = Me.Width - lblStatus.Left - 10 'taille du msg 
        End Set
    End Property

    ''' <summary>
    ''' AllowClose maps to the form's ControlBox, so it also decides whether Escape closes the
    ''' window in frmStatus_KeyDown.
    ''' </summary>
    Public Property AllowClose() As Boolean
        Get
            Return Me.ControlBox         'window close
        End Get
        Set(ByVal Value As Boolean)
            Me.ControlBox = Value 'control de la boite de msg
        End Set
    End Property

    Public WriteOnly Property ShowProgress() As Boolean
        Set(ByVal Value As Boolean)
            ' Both checks compare against the current visibility, so setting the same value twice
            ' does not change the height again.
            If Value = True And pbOperation.Visible = False Then
                Me.Height = Me.Height + 30
                pbOperation.Visible = True
            End If
            If Value = False And pbOperation.Visible = True Then
                Me.Height = Me.Height - 30
                pbOperation.Visible = False
            End If
        End Set
    End Property

    Public WriteOnly Property AllowCancel() As Boolean
        Set(ByVal Value As Boolean)
            ' Only toggles the button; the form height is not adjusted for it.
            btCancel.Visible = Value
        End Set
    End Property

    Public Property Progress() As Integer
        Get
            Return pbOperation.Value
        End Get
        Set(ByVal Value As Integer)
            ' The value must lie between the progress bar's Minimum and Maximum, or the
            ' ProgressBar throws ArgumentOutOfRangeException.
            pbOperation.Value = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return lblStatus.Text
        End Get

        Set(ByVal Value As String)
            lblStatus.Text = Value
        End Set

    End Property

    Public WriteOnly Property CenterParent() As Boolean
        Set(ByVal Value As Boolean)
            _centerParent = Value
        End Set
    End Property

    ''' <summary>
    ''' Hides Form.Show with a version that sets the message and centres the form before showing it
    ''' modelessly.
    ''' </summary>
    Public Shadows Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        If _centerParent = True Then
            CenterToParent()
        Else
            CenterToScreen()
        End If
        ' Show is modeless, so control returns to the caller at once; the DoEvents after it
        ' handles pending messages so the window is painted before the caller goes on.
        MyBase.Show()
        'let the form display completely
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub frmStatus_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'fermer fenetre msg par ESC
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the window only while the control box is shown, in line with
            ' AllowClose.
            If Me.AllowClose Then
                Close()
            End If
        End If
    End Sub

    'La methode de d'evenement btCancel_Click quand btCancel clique
    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        'returns cancel to the program
        RaiseEvent CancelPressed(sender, e)
    End Sub
End Class
