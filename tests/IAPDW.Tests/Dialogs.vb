Imports System.Windows.Forms

' Modal dialogs that a test's step opens are answered from a timer, as a user would.
Friend Module Dialogs

    ' Runs a step and answers the modal dialogs that open during it, each once and in turn: a
    ' String is a path typed into a file dialog, which is then opened or saved; any other answer is
    ' a Sub that takes the dialog. Past the answers the last one answers again; with none, each
    ' dialog is closed.
    Friend Sub WithDialogs(ByVal run As Action, ParamArray answers() As Object)
        Dim seen As New List(Of Form), k As Integer = 0
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick,
            Sub()
                ' The newest dialog first: a window may show while the dialog that its Load opens is up.
                Dim d As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not seen.Contains(f))
                If d Is Nothing Then Return
                seen.Add(d)
                Dim a As Object = If(answers.Length = 0, Nothing, answers(Math.Min(k, answers.Length - 1)))
                k += 1
                If a Is Nothing Then
                    d.Close()
                ElseIf TypeOf a Is String Then
                    For Each c As Control In d.Controls
                        If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = CStr(a) : Exit For
                    Next
                    For Each c As Control In d.Controls
                        If TypeOf c Is Button AndAlso (c.Text = "Open" OrElse c.Text = "Save") Then CType(c, Button).PerformClick()
                    Next
                Else
                    CType(a, [Delegate]).DynamicInvoke(d)
                End If
            End Sub
        t.Start()
        Try
            run()
        Finally
            t.Stop()
            t.Dispose()
        End Try
    End Sub

End Module
