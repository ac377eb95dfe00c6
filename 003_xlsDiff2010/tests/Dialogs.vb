Imports System.Reflection

''' <summary>
''' Answers, in turn, the modal dialogs that the form opens while a call runs, and keeps the text
''' of each message box it answered.
''' </summary>
Friend NotInheritable Class Dialogs
    Implements IDisposable

    ''' <summary>
    ''' Text of each message box answered, in answer order; a dialog whose type has no msgbox_text
    ''' field is still answered but adds nothing here.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answers As Queue(Of Action(Of Form))
    ''' <summary>
    ''' Ticks on the UI thread every 20 ms, so it also runs while a modal dialog's own message loop
    ''' is pumping.
    ''' </summary>
    Private WithEvents ticker As New Timer With {.Interval = 20}
    ''' <summary>
    ''' The dialog last answered, so one still open on the next tick is not answered a second time.
    ''' </summary>
    Private answered As Form

    Public Sub New(ByVal ParamArray answers() As Action(Of Form))
        Me.answers = New Queue(Of Action(Of Form))(answers)
        ticker.Start()
    End Sub

    Public Shared Function Press(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(dialog) dialog.DialogResult = result
    End Function

    Private Sub ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles ticker.Tick
        For Each dialog As Form In Application.OpenForms
            ' One dialog at most is answered per tick, and none once the queued answers run out.
            If dialog.Modal AndAlso dialog IsNot answered AndAlso answers.Count > 0 Then
                answered = dialog
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then Messages.Add(CStr(text.GetValue(dialog)).TrimEnd("　"c))
                answers.Dequeue()(dialog)
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub

End Class
