''' <summary>
''' Answers the modal windows that the program opens while a test runs: message boxes are read
''' and closed, every other modal window goes to the test's own answer.
''' </summary>
Public Class clsModalAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly _timer As New Timer With {.Interval = 150}
    Private ReadOnly _handled As New HashSet(Of Form)
    Private ReadOnly _answer As Action(Of Form)

    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        _answer = answer
        AddHandler _timer.Tick, AddressOf Tick
        _timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal And f.Visible AndAlso _handled.Add(f) Then f.BeginInvoke(New Action(Of Form)(AddressOf Answer), f)
        Next
    End Sub

    ' Runs as a message of the modal loop, so that the loop sees the window close right after.
    Private Sub Answer(ByVal f As Form)
        If f.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(Field(f, "msgbox_text")))
            f.Close()
        ElseIf _answer IsNot Nothing Then
            _answer(f)
        End If
        _handled.Remove(f)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub

End Class
