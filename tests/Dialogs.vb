''' <summary>
''' Answers the modal dialogs that the code under test opens: a timer, started before the call,
''' hands the newest visible modal form to the next answer and records its message.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private ReadOnly Answers As Queue(Of Action(Of Form))
    Private Ticker As Timer
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ParamArray Answers As Action(Of Form)())
        Me.Answers = New Queue(Of Action(Of Form))(Answers)
        StartTicker()
    End Sub

    ''' <summary>A fresh timer for each answer, so that a dialog an answer opens is answered too.</summary>
    Private Sub StartTicker()
        Ticker = New Timer With {.Interval = 200}
        AddHandler Ticker.Tick, AddressOf Ticker_Tick
        Ticker.Start()
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs)
        Dim Open As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(Candidate) Candidate.Modal AndAlso Candidate.Visible)
        If Open Is Nothing Then Exit Sub
        DirectCast(sender, Timer).Dispose()
        Messages.Add(CStr(If(Open.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(Open), "")))
        Dim Answer As Action(Of Form) = Answers.Dequeue()
        If Answers.Count > 0 Then StartTicker()
        Answer(Open)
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
