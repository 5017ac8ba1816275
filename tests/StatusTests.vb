''' <summary>
''' Shows frmStatus modelessly and checks its layout and behaviour. The progress bar adds height and
''' removes it again, the cancel button raises CancelPressed, and Escape closes the window only once
''' AllowClose is set. Show centres the window on its owner or on the screen's working area.
''' ToolsBaseTests checks the shared dialog colour and SetIcon.
''' </summary>
Public Class StatusTests
    <Fact>
    Sub StatusWindowShowsItsProgressAndReportsCancel()
        Using status As New frmStatus
            Dim cancelled As Integer
            AddHandler status.CancelPressed, Sub() cancelled += 1
            Dim height As Integer = status.Height
            status.DisplayImage = frmStatus.StatusImageEnum.db
            status.ShowProgress = True
            status.AllowCancel = True
            status.Show("Connexion au serveur")
            status.Progress = 60

            ' Showing progress adds 30 pixels to the height, and turning it off restores the
            ' starting height.
            Assert.Equal(height + 30, status.Height)
            Assert.Equal("Connexion au serveur", status.Message)
            Assert.True(status.pbOperation.Visible AndAlso status.btCancel.Visible AndAlso status.pbStatus.Image IsNot Nothing)
            Assert.Equal(60, status.pbOperation.Value)
            ' The label starts 6 pixels to the right of the status image.
            Assert.Equal(status.pbStatus.Right + 6, status.lblStatus.Left)
            status.btCancel.PerformClick()
            Assert.Equal(1, cancelled)

            status.ShowProgress = False
            Assert.Equal(height, status.Height)
            UI.Pump()
            ' Escape leaves the window open while AllowClose is False. After AllowClose is set and
            ' the window is activated, Escape hides it.
            UI.Press("Escape")
            UI.Pump()
            Assert.True(status.Visible)
            status.AllowClose = True
            status.Activate()
            UI.Pump()
            UI.Press("Escape")
            UI.Pump()
            Assert.False(status.Visible)
        End Using
    End Sub

    <Fact>
    Sub StatusWindowCentresOnItsOwnerOrOnTheScreen()
        Using main As New Form With {.StartPosition = FormStartPosition.Manual, .Bounds = New Drawing.Rectangle(60, 80, 760, 520)}
            main.Show()
            ' Integer halving can shift the centre by one pixel, hence the range of ±1. The owner
            ' at (60, 80, 760, 520) has its centre at (440, 340).
            Dim centre = Function(r As Drawing.Rectangle) New Drawing.Point(r.Left + r.Width \ 2, r.Top + r.Height \ 2)
            For Each onOwner In {True, False}
                Using status As New frmStatus With {.Owner = main, .CenterParent = onOwner}
                    status.Show("Chargement...")
                    UI.Pump()
                    Dim expected = centre(If(onOwner, main.Bounds, Screen.PrimaryScreen.WorkingArea))
                    Assert.InRange(centre(status.Bounds).X - expected.X, -1, 1)
                    Assert.InRange(centre(status.Bounds).Y - expected.Y, -1, 1)
                End Using
            Next
        End Using
    End Sub
End Class

Public Class ToolsBaseTests
    ''' <summary>
    ''' IconForm exists to call SetIcon from inside a frmToolsBase constructor. A 24 by 24 bitmap
    ''' should give an icon 24 pixels wide.
    ''' </summary>
    Private Class IconForm
        Inherits frmToolsBase

        Sub New(img As Drawing.Bitmap)
            SetIcon(img)
        End Sub
    End Class

    <Fact>
    Sub DialogsTakeTheProgramsColourAndTheirIcon()
        ' gDialogsBackColor is shared by the dialogs, so it is reset to SystemColors.Control in
        ' Finally and other tests keep the default.
        defs.gDialogsBackColor = Drawing.Color.LightYellow
        Try
            Using f As New IconForm(New Drawing.Bitmap(24, 24)), name As New frmEnterName
                f.Show()
                name.Show()
                Assert.Equal(Drawing.Color.LightYellow, f.BackColor)
                Assert.Equal(Drawing.Color.LightYellow, name.BackColor)
                Assert.Equal(24, f.Icon.Width)
            End Using
        Finally
            defs.gDialogsBackColor = Drawing.SystemColors.Control
        End Try
    End Sub
End Class
