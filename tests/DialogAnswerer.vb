''' <summary>
''' Answers the message boxes and dialogs that the code under test opens modally: a timer on the
''' test's thread, which the modal loop keeps pumping, closes each one with the answer given for its
''' caption and keeps the captions in order.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly answer As Func(Of String, DialogResult)
    Private ReadOnly answered As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(Optional answer As Func(Of String, DialogResult) = Nothing)
        Me.answer = If(answer, Function(caption) DialogResult.No)
        timer.Start()
    End Sub

    Private Sub timer_Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
            If answered.Add(dialog) Then
                Captions.Add(dialog.Text)
                dialog.DialogResult = answer(dialog.Text)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
