''' <summary>
''' Answers the modal dialogs that the code under test opens: a timer, started before the call,
''' hands each visible modal form in turn to the next answer and records the form's title.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly Answers As Queue(Of Action(Of Form))
    Private WithEvents Ticker As New Timer With {.Interval = 200}
    Public ReadOnly Titles As New List(Of String)
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ParamArray Answers As Action(Of Form)())
        Me.Answers = New Queue(Of Action(Of Form))(Answers)
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each Open As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If Open.Modal AndAlso Open.Visible AndAlso Answers.Count > 0 Then
                Titles.Add(Open.Text)
                Messages.Add(CStr(If(Open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(Open), "")))
                Answers.Dequeue()(Open)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Closes a message box with the given result.</summary>
    Public Shared Function Reply(Result As DialogResult) As Action(Of Form)
        Return Sub(Box) Box.DialogResult = Result
    End Function

    ''' <summary>Types Text into the dialog's text box and clicks its accept button.</summary>
    Public Shared Function Type(Text As String) As Action(Of Form)
        Return Sub(Box)
                   For Each Field As Control In Box.Controls
                       If TypeOf Field Is TextBox Then Field.Text = Text
                   Next
                   Box.AcceptButton.PerformClick()
               End Sub
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
