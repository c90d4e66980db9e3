''' <summary>
''' Answers the modal windows a job opens while a test drives it: each message box gets the answer
''' the test chose (its text is kept in Messages), and a dialog of a given type gets the test's action.
''' </summary>
Friend Class Modal
    Implements IDisposable

    Private ReadOnly _timer As New Timer With {.Interval = 50}
    Private ReadOnly _answer As Func(Of String, DialogResult)
    Private ReadOnly _actions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.New(Function(text) answer)
    End Sub

    Public Sub New(ByVal answer As Func(Of String, DialogResult))
        _answer = answer
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    ''' <summary>Runs action once on the next open form of type T.</summary>
    Public Function OnForm(Of T As Form)(ByVal action As Action(Of T)) As Modal
        _actions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(CType(f, T))))
        Return Me
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text As String = CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                Messages.Add(text)
                f.DialogResult = _answer(text)
                Return
            End If
            Dim i As Integer = _actions.FindIndex(Function(a) a.Key.IsInstanceOfType(f))
            If i >= 0 Then
                Dim act As Action(Of Form) = _actions(i).Value
                _actions.RemoveAt(i)
                ' Run after this tick returns: a window the action opens is then answered too.
                f.BeginInvoke(New Action(Sub() act(f)))
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub

End Class
