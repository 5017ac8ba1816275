<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Acts on dialogs as a user would while their modal loop runs: each action waits, on a timer of
''' the UI thread, for an open form that matches, then runs once on it. A form that never comes
''' closes every open form after ten seconds, so that a broken dialog fails its test instead of
''' hanging it.
''' </summary>
Module UI
    Sub [When](match As Func(Of Form, Boolean), action As Action(Of Form))
        Dim deadline As Date = Now.AddSeconds(10)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso match(x))
                If f Is Nothing AndAlso Now < deadline Then Return
                t.Stop()
                t.Dispose()
                If f IsNot Nothing Then
                    action(f)
                Else
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList
                        open.Close()
                    Next
                End If
            End Sub
        t.Start()
    End Sub

    Sub [When](Of T As Form)(action As Action(Of T))
        [When](Function(f) TypeOf f Is T, Sub(f) action(DirectCast(f, T)))
    End Sub

    ''' <summary>Presses keys (xdotool names, such as Return or F4) on the display, as a user would.</summary>
    Sub Press(keys As String)
        Using p As Process = Process.Start("xdotool", "key --delay 30 " & keys)
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Clicks (twice for a double-click) at a point of a control, with the mouse of the display.</summary>
    Sub Click(c As Control, p As Drawing.Point, Optional times As Integer = 1)
        Dim s As Drawing.Point = c.PointToScreen(p)
        Using x As Process = Process.Start("xdotool", String.Format("mousemove {0} {1} click --repeat {2} 1", s.X, s.Y, times))
            x.WaitForExit()
        End Using
        Pump()
    End Sub

    ''' <summary>Clicks the text of an item of a list.</summary>
    Sub ClickItem(list As ListBox, index As Integer, Optional times As Integer = 1)
        Dim r As Drawing.Rectangle = list.GetItemRectangle(index)
        Click(list, New Drawing.Point(r.X + 30, r.Y + r.Height \ 2), times)
    End Sub

    ''' <summary>Types text into the control that has the focus.</summary>
    Sub Type(text As String)
        Using p As Process = Process.Start("xdotool", "type --delay 30 " & ChrW(34) & text & ChrW(34))
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>Lets the forms handle what is waiting for them, for a while.</summary>
    Sub Pump(Optional milliseconds As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module
