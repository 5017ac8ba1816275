<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Acts on dialogs as a user would while their modal loop runs: each step waits, on a timer of
''' the UI thread, for an open form that matches, then runs once on it; the loop handles what a
''' step did before the next one runs. A form that never comes, or stays open after the last step,
''' closes every open form after ten seconds, so that a broken dialog fails its test instead of
''' hanging it.
''' </summary>
Module UI
    Sub [When](match As Func(Of Form, Boolean), ParamArray steps As Action(Of Form)())
        Dim deadline As Date = Now.AddSeconds(10)
        Dim done As Integer
        Dim last As Form = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick,
            Sub()
                If done < steps.Length Then
                    Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso match(x))
                    If f IsNot Nothing Then
                        t.Stop()
                        last = f
                        steps(done)(f)
                        done += 1
                        deadline = Now.AddSeconds(10)
                        t.Start()
                        Return
                    End If
                ElseIf Not last.Visible Then
                    t.Dispose()
                    Return
                End If
                If Now < deadline Then Return
                t.Dispose()
                For Each open As Form In Application.OpenForms.Cast(Of Form).ToList
                    open.Close()
                Next
            End Sub
        t.Start()
    End Sub

    Sub [When](Of T As Form)(ParamArray steps As Action(Of T)())
        [When](Function(f) TypeOf f Is T, steps.Select(Function(s) New Action(Of Form)(Sub(f) s(DirectCast(f, T)))).ToArray)
    End Sub

    ''' <summary>Presses keys (xdotool names, such as Return or F4) on the display, as a user would.</summary>
    Sub Press(keys As String)
        Xdotool(OverTopForm() & "key --delay 30 " & keys)
    End Sub

    ''' <summary>Clicks (twice for a double-click) at a point of a control, with the mouse of the display.</summary>
    Sub Click(c As Control, p As Drawing.Point, Optional times As Integer = 1)
        Dim s As Drawing.Point = c.PointToScreen(p)
        Xdotool(String.Format("mousemove {0} {1} click --repeat {2} 1", s.X, s.Y, times))
        Pump()
    End Sub

    ''' <summary>Clicks the text of an item of a list.</summary>
    Sub ClickItem(list As ListBox, index As Integer, Optional times As Integer = 1)
        Dim r As Drawing.Rectangle = list.GetItemRectangle(index)
        Click(list, New Drawing.Point(r.X + 30, r.Y + r.Height \ 2), times)
    End Sub

    ''' <summary>Types text into the control that has the focus.</summary>
    Sub Type(text As String)
        Xdotool(OverTopForm() & "type --delay 30 " & ChrW(34) & text & ChrW(34))
        Pump()
    End Sub

    Private Sub Xdotool(arguments As String)
        Using p As Process = Process.Start("xdotool", arguments)
            p.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' Keys go to the window under the pointer where no window manager gives the focus, so the
    ''' pointer first moves over the last form opened.
    ''' </summary>
    Private Function OverTopForm() As String
        Dim f As Form = Application.OpenForms.Cast(Of Form).Last(Function(x) x.Visible)
        Return String.Format("mousemove {0} {1} ", f.Left + f.Width \ 2, f.Top + 5)
    End Function

    ''' <summary>Whether a form is the message box of System.Windows.Forms.MessageBox.Show.</summary>
    Function IsMessageBox(f As Form) As Boolean
        Return f.GetType.Name = "MessageBoxForm"
    End Function

    ''' <summary>The caption and text of such a message box, joined by "|".</summary>
    Function MessageBoxText(f As Form) As String
        Dim fields = f.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return f.Text & "|" & String.Join(" ", fields.Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f))))
    End Function

    ''' <summary>Lets the forms handle what is waiting for them, for a while.</summary>
    Sub Pump(Optional milliseconds As Integer = 300)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub
End Module
