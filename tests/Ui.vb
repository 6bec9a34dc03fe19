''' <summary>
''' Runs a test's steps the way the program runs them: on one thread of their own, whose forms go at the end of
''' each test (so EIM's default form instances are new in every test), with WinForms messages pumped, and answers the modal
''' dialogs that EIM opens from a timer: message boxes are recorded and answered (OK unless a
''' test queues another answer), and a form named in OnForm gets the test's action once it has loaded and shown (Mono's
''' shown_raised).
''' </summary>
Public Module Ui
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of DialogResult)
    Private FormActions As New Dictionary(Of String, Action(Of Form))
    Private Handled As New List(Of Form)

    Public Sub OnForm(ByVal FormName As String, ByVal Act As Action(Of Form))
        FormActions(FormName) = Act
    End Sub

    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private Worker As Threading.Thread

    Public Sub Run(ByVal Body As Action)
        Messages.Clear() : Answers.Clear() : FormActions.Clear() : Handled.Clear()
        If Worker Is Nothing Then
            Worker = New Threading.Thread(Sub()
                                              For Each Item As Action In Work.GetConsumingEnumerable()
                                                  Item()
                                              Next
                                          End Sub) With {.IsBackground = True}
            Worker.SetApartmentState(Threading.ApartmentState.STA)
            Worker.Start()
        End If
        Dim Failure As Exception = Nothing
        Dim Finished As New Threading.ManualResetEventSlim()
        Work.Add(Sub()
                     Dim Caught As Threading.ThreadExceptionEventHandler = Sub(o, e) If Failure Is Nothing Then Failure = e.Exception
                     AddHandler Application.ThreadException, Caught
                     Dim Tick As New Timer With {.Interval = 100}
                     AddHandler Tick.Tick, AddressOf Answer
                     Tick.Start()
                     Try
                         Body()
                     Catch ex As Exception
                         Failure = ex
                     End Try
                     Tick.Dispose()
                     RemoveHandler Application.ThreadException, Caught
                     ' Every form of this test goes, so the next test gets new default instances.
                     Dim Forms As Object = EIM.My.MyProject.Forms
                     For Each Field As Reflection.FieldInfo In Forms.GetType().GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                         Dim Instance As Form = TryCast(Field.GetValue(Forms), Form)
                         If Instance IsNot Nothing Then Instance.Dispose() : Field.SetValue(Forms, Nothing)
                     Next
                     Finished.Set()
                 End Sub)
        If Not Finished.Wait(120000) Then Throw New TimeoutException("the test's window did not close; messages: " & String.Join(" | ", Messages))
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>
    ''' Pumps messages for a while, as EIM's Wait does, so the answers and loads can arrive.
    ''' </summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Done As Boolean = False
        EIM.Module1.Wait(Milliseconds, Done)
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
            ElseIf FormActions.ContainsKey(f.Name) AndAlso Not Handled.Contains(f) AndAlso GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f) Then
                Handled.Add(f)
                Dim Act As Action(Of Form) = FormActions(f.Name)
                f.BeginInvoke(New Action(Sub() Act(f)))
                Exit Sub
            End If
        Next
    End Sub
End Module
