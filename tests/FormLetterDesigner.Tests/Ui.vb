Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would: each modal window that opens while an action
''' runs is handed to the next answer in turn, or closed when none is left.
''' </summary>
Friend Module Ui
    Friend Function WithDialogs(ByVal run As Action, ParamArray answers() As Action(Of Form)) As List(Of Form)
        Dim seen As New List(Of Form)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim known As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If known.Add(f) And f.Visible Then
                                           seen.Add(f)
                                           If pending.Count > 0 Then pending.Dequeue()(f) Else f.Close()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            run()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Clicks the button with this text, e.g. "OK" or "Yes" in a message box.</summary>
    Friend Function Click(ByVal text As String) As Action(Of Form)
        Return Sub(f) All(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    Friend Function All(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Friend Function NewEditor() As Editor
        Dim e As Editor = Nothing
        WithDialogs(Sub() e = New Editor())
        e.Show()
        Application.DoEvents()
        Return e
    End Function
End Module
