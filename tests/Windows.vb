''' <summary>
''' Runs a test's action with the windows it opens closed as soon as they wait for input, so a
''' message box cannot hang the test. The window that the test itself drives stays open.
''' </summary>
Friend Module Windows

    Friend Function RunClosingWindows(ByVal keep As Form, ByVal action As Action) As Integer
        Dim closed As Integer = 0
        Dim closer As EventHandler = _
            Sub(sender, e)
                For Each window As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If window IsNot keep Then
                        closed += 1
                        window.Close()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, closer
        Try
            action()
        Finally
            RemoveHandler Application.Idle, closer
        End Try
        Return closed
    End Function

End Module
