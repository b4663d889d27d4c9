Imports System.IO
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test on an STA thread, as WLI's forms run, and answers the modal dialogs that the forms
''' open with the answers the test queued, in order; a dialog with no answer queued is closed.
''' </summary>
Public Class UI
    Public Shared ReadOnly Messages As New List(Of String)
    Public Shared ReadOnly Answers As New Queue(Of Action(Of Form))
    Private Shared ReadOnly Answered As New List(Of Form)

    Public Shared Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Messages.Clear()
                Answers.Clear()
                Answered.Clear()
                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf Answer
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    timer.Dispose()
                    For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
                        f.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(60000) Then Throw New TimeoutException("The forms did not return within a minute.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToArray()
            If f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f) Then
                Answered.Add(f)
                Dim text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                If text IsNot Nothing Then Messages.Add(text.GetValue(f))
                If Answers.Count > 0 Then Answers.Dequeue()(f) Else f.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Presses the dialog's button with that text: "Yes", "No", "OK", "Save".</summary>
    Public Shared Sub Press(ByVal button As String)
        Answers.Enqueue(Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick())
    End Sub
End Class
