''' <summary>
''' The main window. Its start sequence prepares what the other forms read (server time, session
''' token, newest version, this machine's physical address), then opens the login (Form2), the
''' agreement and the news (Form6), and fills the documents list (ListView1) and the web-confirm
''' lists (ComboBox26, ComboBox27, ListBox1, ListView2) that Form5, Form8, Form10, Form11 and
''' Form13 read and write back to.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' The two references of the last payment calculation, set by Form6.
    ''' </summary>
    Public REF_CAL_LAST As String = ""
    Public REF_CAL_PREV As String = ""

    ''' <summary>
    ''' Same codes as Form8.CheckErrorInput, and also 6 for ' and 7 for ", which the server's
    ''' database text must not hold.
    ''' </summary>
    Public Function CheckErrorInputOracle(ByVal InputString As String, ByVal DetechSpace As Boolean) As Integer
        Dim ErrorCode As Integer = Form8.CheckErrorInput(InputString, DetechSpace)
        If ErrorCode = 0 And InStr(1, InputString, "'") > 0 Then
            ErrorCode = 6
        ElseIf ErrorCode = 0 And InStr(1, InputString, """") > 0 Then
            ErrorCode = 7
        End If
        Return ErrorCode
    End Function

    ''' <summary>
    ''' Loads a server page into WebBrowser1, answers its ControlledCode, fills the inputs given as
    ''' id and value pairs and submits, with the retries of the other forms. Returns the answer's
    ''' title, or "" when the page was not found.
    ''' </summary>
    Private Function SubmitPage(ByVal URL As String, ByVal ParamArray IdValue() As String) As String
        Dim i As Integer = 1
        Do
            DocumentLoadCompleted = False
            WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL)
            Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
            If WebBrowser1.Document Is Nothing OrElse WebBrowser1.Document.GetElementById("ControlledCode") Is Nothing Then Return ""
            WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")))
            For j As Integer = 0 To IdValue.Length - 2 Step 2
                WebBrowser1.Document.GetElementById(IdValue(j)).SetAttribute("value", IdValue(j + 1))
            Next
            DocumentLoadCompleted = False
            WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")
            Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
            i = i + 1
        Loop Until i > EIM_RetryConnection Or InStr(1, WebBrowser1.DocumentTitle, "FINISH:") > 0 Or InStr(1, WebBrowser1.DocumentTitle, "ERROR:") > 0
        Return WebBrowser1.DocumentTitle
    End Function

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted, WebBrowser23.DocumentCompleted
        DocumentLoadCompleted = True
    End Sub

    Public Sub DelToken()
        If RandomToken = "" Then Exit Sub
        SubmitPage(URL45)
        RandomToken = ""
    End Sub

    Public Sub CreatingTransaction(ByVal TransactionText As String)
        SubmitPage(URL08, "UserName", TextBox3.Text, "TransactionText", TransactionText)
    End Sub

    ''' <summary>
    ''' Appends one line to the history file: time, user, code and the focused web-confirm report.
    ''' </summary>
    Public Sub MakingHistory(ByVal HistoryCode As String)
        On Error Resume Next
        If Dir(Folder_DAT_History, vbDirectory) = "" Then MkDir(Folder_DAT_History)
        Dim outFile As New System.IO.StreamWriter(Folder_DAT_History & "\History.txt", True)
        With ListView2.FocusedItem
            outFile.WriteLine(Format(Now, "dd/MM/yyyy HH:mm:ss") & "|" & TextBox3.Text & "|" & HistoryCode & "|" & .SubItems(1).Text & "_" & .SubItems(2).Text & "_" & .SubItems(4).Text & "|" & .SubItems(3).Text)
        End With
        outFile.Close()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label142.Text = AppVersion
        TextBox11.Text = ALVIVIA_PPAD_ServerURL_1
        TextBox12.Text = ALVIVIA_PPAD_ServerURL_2
        TextBox13.Text = EIM_Connect_Timeout * 1 - EIM_IncrementalStep * 1
        TextBox14.Text = EIM_RetryConnection
        TextBox15.Text = EIM_IncrementalStep
        For Each Adapter As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            If MacAddress = "" And Adapter.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback Then MacAddress = Adapter.GetPhysicalAddress().ToString()
        Next

        DocumentLoadCompleted = False
        WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL05)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
        DiffTimeMessages = "0"
        If IsDate(WebBrowser1.DocumentTitle) Then DiffTimeMessages = Math.Abs(DateDiff(DateInterval.Second, CDate(WebBrowser1.DocumentTitle), Now))

        Dim Title As String = SubmitPage(URL44)
        If InStr(1, Title, "FINISH:") > 0 Then RandomToken = Trim(Mid(Title, 8))

        DocumentLoadCompleted = False
        WebBrowser23.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL32)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        Form2.ShowDialog()
        If SelectedUserText = "" Then Exit Sub
        TextBox3.Text = inString(SelectedUserText, "|", 2)
        TextBox7.Text = inString(SelectedUserText, "|", 4)
        TextBox8.Text = inString(SelectedUserText, "|", 5)
        TextBox2.Text = inString(SelectedUserText, "|", 6)
        If InStr(1, TextBox2.Text, "SPPX") > 0 Then user_public = "SPPX"

        TargetURL = URL20 & "|OTHER-AGREEMENT"
        Form6.ShowDialog()
        TargetURL = URL00 & "|START"
        Form6.ShowDialog()
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        DelToken()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        TextBox53.Text = Format(DateTimePicker1.Value, "dd/MM/yyyy")
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        ALVIVIA_PPAD_ServerURL_1 = TextBox11.Text
        ALVIVIA_PPAD_ServerURL_2 = TextBox12.Text
        EIM_RetryConnection = TextBox14.Text
        EIM_IncrementalStep = TextBox15.Text
        EIM_Connect_Timeout = TextBox13.Text * 1 + EIM_IncrementalStep * 1
        WriteSystemTxt()
    End Sub
End Class
