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
    Public Function CheckErrorInputOracle(ByVal InputString As String, ByVal DetectEmpty As Boolean) As Integer
        Dim ErrorCode As Integer = Form8.CheckErrorInput(InputString, DetectEmpty)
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
        SubmitPage(URL08, "UserName", TextBox3.Text, "TransactionDetails", TransactionText)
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
        TextBox53.Text = Format(DateTimePicker1.Value, "dd/MM/yyyy")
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

        Button22.Enabled = InStr(1, TextBox2.Text, "[ADMIN]") > 0

        TargetURL = URL20 & "|OTHER-AGREEMENT"
        Form6.ShowDialog() : Form6.Dispose()
        TargetURL = URL00 & "|START"
        Form6.ShowDialog() : Form6.Dispose()

        For Each FF As String In GetTextLines(URL13)
            ComboBox26.Items.Add(FF) : ComboBox16.Items.Add(FF)
        Next
        For Each FF As String In GetTextLines(URL03_EN)
            ComboBox27.Items.Add(inString(FF, vbTab, 1))
            ListBox1.Items.Add(inString(FF, vbTab, 1) & vbTab & inString(FF, vbTab, 2))
            ComboBox15.Items.Add(FF)
        Next
        LoadDocuments()
        LoadReports()
    End Sub

    ''' <summary>
    ''' The lines of a plain text page of the server, or of the page just answered when URL is "".
    ''' </summary>
    Private Function GetTextLines(ByVal URL As String) As String()
        If URL <> "" Then
            DocumentLoadCompleted = False
            WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
        End If
        Return WebBrowser1.DocumentText.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' The records of a list answer: each line holding "^" is one record.
    ''' </summary>
    Private Function GetRecords(ByVal URL As String, ByVal ParamArray IdValue() As String) As String()
        If InStr(1, SubmitPage(URL, IdValue), "FINISH:") = 0 Then Return New String() {}
        Return GetTextLines("").Where(Function(FF) InStr(1, FF, "^") > 0).ToArray()
    End Function

    ''' <summary>
    ''' Fills ListView1 from URL21, one row per document; row i keeps "i^record" in its Tag, the
    ''' DocDetails that Form5 and Form8 read.
    ''' </summary>
    Private Sub LoadDocuments()
        ListView1.Items.Clear()
        For Each Record As String In GetRecords(URL21, "YearMonth", "*", "VendorSymbol", "*")
            Dim Details As String = (ListView1.Items.Count + 1) & "^" & Record
            Dim Row As New ListViewItem(inString(Details, "^", 1))
            For Each Field As Integer In {2, 3, 4, 5, 6, 7, 8, 9, 19, 21, 22, 23}
                Row.SubItems.Add(inString(Details, "^", Field))
            Next
            ' Column 13 is the day of the acknowledgement, dd/MM/yy as Form5 writes it there.
            Dim Acknowledged As String = inString(inString(Details, "^", 25), " ", 1)
            Row.SubItems.Add(Mid(Acknowledged, 1, 6) & Mid(Acknowledged, 9, 2))
            Row.Tag = Details
            ListView1.Items.Add(Row)
        Next
        Button21.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' Fills ListView2 from URL34 with the columns that Form11 and Form13 read; row i keeps
    ''' "i^record", the DocDetails of Form11.
    ''' </summary>
    Private Sub LoadReports()
        ListView2.Items.Clear()
        For Each Record As String In GetRecords(URL34, "SPPSymbol", "*", "YearMonth", "*")
            Dim Details As String = (ListView2.Items.Count + 1) & "^" & Record
            Dim Row As New ListViewItem(inString(Details, "^", 1))
            Row.SubItems.Add(inString(Details, "^", 6))
            Row.SubItems.Add(inString(Details, "^", 2))
            Row.SubItems.Add(IIf(inString(Details, "^", 7) = "1", "PAGE01", "PAGE03"))
            Row.SubItems.Add(inString(Details, "^", 3))
            Row.SubItems.Add(inString(inString(Details, "^", 13), ";", 1))
            Row.SubItems.Add(inString(Details, "^", 14))
            Row.SubItems.Add(inString(Details, "^", 15))
            Row.SubItems.Add(inString(inString(Details, "^", 19), ";", 1))
            Row.SubItems.Add(inString(Details, "^", 20))
            Row.SubItems.Add(inString(Details, "^", 16))
            Row.SubItems.Add(inString(Details, "^", 17))
            Row.Tag = Details
            ListView2.Items.Add(Row)
        Next
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        LoadDocuments()
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        DocDetails = ListView1.SelectedItems(0).Tag
        Form5.ShowDialog() : Form5.Dispose()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        DocDetails = ListView1.SelectedItems(0).Tag
        Form8.ShowDialog() : Form8.Dispose()
    End Sub

    Private Sub ComboBox15_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox15.SelectedIndexChanged
        TextBox50.Text = Replace(inString(ComboBox15.Text, vbTab, 1) & " " & inString(ComboBox15.Text, vbTab, 2) & " " & inString(ComboBox15.Text, vbTab, 3), vbTab, " ") & " : " & inString(ComboBox15.Text, vbTab, 4)
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Form7.ShowDialog() : Form7.Dispose()
        If ModifiedApplication = True Then ModifiedTxInvNumber_Previous = ModifiedTxInvNumber
    End Sub

    Private Sub Button49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button49.Click
        TargetURL = HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL25 & "|CALCULATIONS=" & ComboBox16.Text & "/" & inString(ComboBox15.Text, vbTab, 1) & "[" & ComboBox18.Text & "][" & inString(ComboBox15.Text, vbTab, 4) & "]"
        Form6.ShowDialog() : Form6.Dispose()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click, Button25.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        mode_public = IIf(sender Is Button24, "รายละเอียด", "แก้ไข")
        DocDetails = ListView2.SelectedItems(0).Tag
        Form11.ShowDialog() : Form11.Dispose()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        If ListView2.SelectedItems.Count = 0 Then Exit Sub
        ListView2.SelectedItems(0).Focused = True
        Form13.ShowDialog() : Form13.Dispose()
    End Sub

    ''' <summary>
    ''' A new report: no passed record, and no details mode left from Button24, which would make
    ''' Form10's notepad (Form12) read-only.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        data_sender = "" : mode_public = ""
        Form10.ShowDialog() : Form10.Dispose()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        LoadReports()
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

    Private Sub Label142_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label142.Click
        If AppVersion <> WebBrowser23.DocumentTitle Then Process.Start("iexplore.exe", WebBrowser23.Url.ToString())
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        TargetURL = URL20 & "|OTHER-AGREEMENT-REVIEW"
        Form6.ShowDialog() : Form6.Dispose()
    End Sub
End Class
