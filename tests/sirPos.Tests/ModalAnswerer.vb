' Answers the modal windows (message boxes and dialogs) that a job opens while a test drives it, as a
' user would: a WinForms timer on the test's thread closes each one with the answer that Answer gives
' (by default Yes for a message box, Cancel for any other dialog) and notes its type and text in Seen.
' An answer of None leaves the window open to an answer that presses its buttons later (BeginInvoke,
' so that the windows it opens get answered too); one still open 5 s later is closed with Cancel.
Public Class ModalAnswerer
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Public Answer As Func(Of Form, DialogResult) = Function(f) If(IsMessageBox(f), DialogResult.Yes, DialogResult.Cancel)
    Private ReadOnly _timer As New Timer With {.Interval = 100}
    Private ReadOnly _left As New Dictionary(Of Form, Integer)
    Private ReadOnly _answered As New HashSet(Of Form)

    Public Sub New()
        AddHandler _timer.Tick, AddressOf OnTick
        _timer.Start()
    End Sub

    Public Shared Function IsMessageBox(ByVal f As Form) As Boolean
        Return f.GetType().Name = "MessageBoxForm" OrElse f.GetType().Name = "dlgMsgBox"
    End Function

    Private Sub OnTick(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.IsDisposed OrElse _answered.Contains(f) Then
                Continue For
            ElseIf f.Modal AndAlso f.Visible AndAlso _left.ContainsKey(f) Then
                _left(f) += 1
                If _left(f) < 50 Then Continue For
                Seen.Add(f.GetType().Name & ": left open")
                _left(f) = Integer.MinValue
                f.BeginInvoke(New Action(Sub()
                                             f.DialogResult = DialogResult.Cancel
                                             f.Close()
                                         End Sub))
            ElseIf f.Modal AndAlso f.Visible Then
                Seen.Add(f.GetType().Name & ": " & f.Text & " " & String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                ' An answer that presses the window's buttons lets messages run: the window is not answered twice.
                _answered.Add(f)
                Dim r As DialogResult
                Try
                    r = Answer(f)
                Finally
                    _answered.Remove(f)
                End Try
                If r = DialogResult.None Then
                    _left(f) = 0
                ElseIf Not f.IsDisposed Then
                    f.DialogResult = r
                    f.Close()
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
