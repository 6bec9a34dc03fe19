''' <summary>
''' Runs a test's steps the way the program runs them: on a new thread of its own (so EIM's default
''' form instances are new in every test) with WinForms messages pumped, and answers the modal
''' dialogs that EIM opens from a timer: message boxes are recorded and answered (OK unless a
''' test queues another answer), and a form named in OnForm gets the test's action once it shows.
''' </summary>
Public Module Ui
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Private FormActions As New Dictionary(Of String, Action(Of Form))
    Private Handled As New List(Of Form)

    Public Sub OnForm(ByVal FormName As String, ByVal Act As Action(Of Form))
        FormActions(FormName) = Act
    End Sub

    Public Sub Run(ByVal Body As Action)
        Messages.Clear() : Answers.Clear() : FormActions.Clear() : Handled.Clear()
        Dim Failure As Exception = Nothing
        Dim Worker As New Threading.Thread(
            Sub()
                Dim Tick As New Timer With {.Interval = 100}
                AddHandler Tick.Tick, AddressOf Answer
                Tick.Start()
                Try
                    Body()
                Catch ex As Exception
                    Failure = ex
                End Try
                Tick.Stop()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    f.Dispose()
                Next
            End Sub)
        Worker.SetApartmentState(Threading.ApartmentState.STA)
        Worker.Start()
        If Not Worker.Join(300000) Then Throw New TimeoutException("the test's window did not close")
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Pumps messages for a while, as EIM's Wait does, so the answers and loads can arrive.
    ''' </summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Done As Boolean = False
        Dim T As New Stopwatch : T.Start() : Do While T.ElapsedMilliseconds < Milliseconds : Application.DoEvents() : Loop
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                If Handled.Contains(f) Then Continue For
                Handled.Add(f)
                Messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                Dim Result As DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Dim Buttons As Button() = f.GetType().GetField("buttons", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                Dim Target As Button = Buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.DialogResult = Result)
                If Target Is Nothing Then Target = Buttons.First(Function(b) b IsNot Nothing)
                f.BeginInvoke(New Action(AddressOf Target.PerformClick))
                Exit Sub
            ElseIf FormActions.ContainsKey(f.Name) AndAlso f.Visible AndAlso Not Handled.Contains(f) Then
                Handled.Add(f)
                Dim Act As Action(Of Form) = FormActions(f.Name)
                f.BeginInvoke(New Action(Sub() Act(f)))
                Exit Sub
            End If
        Next
    End Sub
End Module
