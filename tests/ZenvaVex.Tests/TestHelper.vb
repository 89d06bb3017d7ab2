' The tests share the program's globals, its stored settings (putL2E) and its forms: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module TestHelper

    ' Runs the action, closing each message box that it shows; returns their captions.
    Function MsgBoxCaptions(ByVal action As Action) As List(Of String)
        Dim captions As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType.Name = "MessageBoxForm").ToList()
                                       captions.Add(box.Text)
                                       box.Close()
                                   Next
                               End Sub
        timer.Start()
        action()
        timer.Dispose()
        Return captions
    End Function

    Function OpenForms(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T).ToList()
    End Function

    Sub CloseAll()
        For Each form In OpenForms(Of Form)()
            form.Dispose()
        Next
    End Sub

End Module
