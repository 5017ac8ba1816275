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

    ''' <summary>Types keys into the focused control, as SendKeys writes them.</summary>
    Sub Keys(f As Form, c As Control, text As String)
        f.Activate()
        c.Focus()
        SendKeys.SendWait(text)
        Application.DoEvents()
    End Sub
End Module
