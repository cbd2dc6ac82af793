Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user does, on an X display (Xvfb in CI).
''' </summary>
Friend Module Helpers

    ''' <summary>
    ''' Runs trigger; the first open window that isTarget picks while it runs is handed to inspect
    ''' and then closed, as a user closes a modal window.
    ''' </summary>
    Friend Sub Answer(isTarget As Func(Of Form, Boolean), inspect As Action(Of Form), trigger As Action)
        Dim found As Boolean = False
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim target As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(isTarget)
                If target IsNot Nothing AndAlso Not found Then
                    found = True
                    timer.Stop()
                    If inspect IsNot Nothing Then inspect(target)
                    target.Close()
                End If
            End Sub
        timer.Start()
        Try
            trigger()
        Finally
            timer.Dispose()
        End Try
        Assert.True(found, "the expected window did not open")
    End Sub

    ''' <summary>
    ''' Shows the main window as the program starts it, answering the welcome message.
    ''' </summary>
    Friend Function StartScheduler() As Scheduler
        Dim main As New Scheduler
        Answer(Function(w) w.Text = "Welkom!", Nothing, AddressOf main.Show)
        Return main
    End Function

    ''' <summary>
    ''' Calls a control's protected On... method, as the control does for the user's input.
    ''' </summary>
    Friend Sub Raise(target As Control, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Friend Function RightClick() As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)
    End Function

End Module
