Imports System.Windows.Forms

' Modal dialogs that a test's step opens are answered from a timer, as a user would.
Friend Module Dialogs

    ' Runs a step that opens a modal dialog, and hands each dialog that opens to answer (which
    ' closes it by default).
    Friend Sub WithDialogs(ByVal run As Action, Optional ByVal answer As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If d.Modal AndAlso d.Visible Then If answer Is Nothing Then d.Close() Else answer(d)
                               Next
                           End Sub
        t.Start()
        Try
            run()
        Finally
            t.Stop()
        End Try
    End Sub

End Module
