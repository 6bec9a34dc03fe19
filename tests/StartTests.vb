Imports EIM
Imports EIM.Module1

''' <summary>
''' Form1's start as Sub Main runs it, against the server and browser-engine stand-ins: version,
''' time, token, login (Form2), agreement and news (Form6), then closing deletes the token.
''' </summary>
<Collection("UI")>
Public Class StartTests
    ''' <summary>
    ''' Opens Form1; Form2 gets the logins in turn (none: the test's own action), the agreement is
    ''' accepted and the news closed.
    ''' </summary>
    Friend Shared Function StartForm1(ByVal ParamArray Logins() As String) As Form1
        ' Form1's start opens Form2 itself, so the login action must be registered before Show;
        ' Logins alternates user and password, and each pair is typed and Button7 clicked in turn,
        ' so earlier pairs can be refused before the last logs in.
        If Logins.Length > 0 Then
            Ui.OnForm("Form2", Sub(f)
                                   Dim Login As Form2 = f
                                   ' Stepping by 2 up to Length - 2 skips an unpaired last
                                   ' element.
                                   For i As Integer = 0 To Logins.Length - 2 Step 2
                                       Login.ComboBox1.Text = Logins(i) : Login.TextBox4.Text = Logins(i + 1)
                                       Login.Button7.PerformClick()
                                   Next
                               End Sub)
        End If
        ' TargetURL is a module global set before Form6 shows: when it names an agreement Button1
        ' accepts it; otherwise the form holds the news and is closed.
        Ui.OnForm("Form6", Sub(f)
                               If InStr(TargetURL, "|OTHER-AGREEMENT") > 0 Then CType(f, Form6).Button1.PerformClick() Else f.Close()
                           End Sub)
        ' The default instance is new in each test because Ui.Run disposes every default form when
        ' a test ends.
        Dim Main As Form1 = EIM.My.MyProject.Forms.Form1
        Main.Show()
        Return Main
    End Function

    <Fact>
    Public Sub NamedUserLogsInAfterRefusalsAcceptsAgreementAndClosing()
        Using Server As New StandIn()
            Dim Token As String = ""
            Ui.Run(Sub()
                       ' The empty password and the wrong one produce the first two recorded
                       ' messages before the third pair logs in.
                       Dim Main As Form1 = StartForm1("sppa", "", "sppa", "wrong", "sppa", "sppa1234")
                       ' The token is read while Form1 is open, because closing it removes the
                       ' token from the server's tokens.txt, as the last assert checks.
                       Token = RandomToken
                       Assert.Equal({"sppa", "สมชาย", "ผู้จัดการโรงไฟฟ้า"}, {Main.TextBox3.Text, Main.TextBox7.Text, Main.TextBox8.Text})
                       Assert.Contains("SPPX", Main.TextBox2.Text)
                       Assert.Equal("SPPX", user_public)
                       Assert.Equal(AppVersion, Main.Label142.Text)
                       Assert.InRange(CDbl(DiffTimeMessages), 0, 5)
                       Assert.Contains(Token, String.Join(vbLf, Server.DataLines("tokens.txt")))
                       ' The link of the tab กำหนดค่าระบบ shows the agreement again; ยอมรับ closes it.
                       Main.GetType().GetMethod("LinkLabel1_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Nothing, Nothing})
                       Assert.Equal(URL20 & "|OTHER-AGREEMENT-REVIEW", TargetURL)
                       Main.Close()
                   End Sub)
            ' Ui records the boxes in order: two login refusals, then the prompt about the news.
            Assert.Equal(3, Ui.Messages.Count)
            Assert.Equal("ไม่ได้กำหนด 'รหัสผู้ใช้' และ/หรือ 'รหัสผ่าน'", Ui.Messages(0))
            Assert.Equal("ระบบตรวจไม่พบ 'รหัสผู้ใช้' และ 'รหัสผ่าน' ที่สอดคล้องกัน", Ui.Messages(1))
            Assert.StartsWith("กรุณาอ่านข้อมูลข่าวสาร", Ui.Messages(2))
            ' Users.txt keeps only the user who logged in, once, though three attempts were made.
            Assert.Equal({"sppa"}, IO.File.ReadAllLines(EIM_SystemFolder & "\Users.txt"))
            ' Two EULA lines carry this machine's address: the acceptance at start and the review
            ' opened from the link.
            Assert.Equal(2, Server.DataLines("transactions.log").Count(Function(l) InStr(l, "sppa") > 0 And InStr(l, "Physical Address: " & MacAddress & " ได้อ่านและยอมรับ EULA_") > 0))
            Assert.Single(Server.DataLines("macs.txt"), Function(l) InStr(l, "sppa") > 0 And InStr(l, MacAddress) > 0)
            Assert.DoesNotContain(Token, String.Join(vbLf, Server.DataLines("tokens.txt")))
        End Using
    End Sub

    <Fact>
    Public Sub SixDigitUserLogsInWithPlainPassword()
        Using Server As New StandIn()
            ' Users.txt held open by another writer cannot be read, and Form2 goes on without it.
            IO.Directory.CreateDirectory(EIM_SystemFolder)
            ' The lock lasts until Ui.Run returns, so it covers both login attempts.
            Using Held As New IO.FileStream(EIM_SystemFolder & "\Users.txt", IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
                Ui.Run(Sub()
                           ' The server is lost after the form page: the retry finds no form and
                           ' the timeout is reported; the next try logs in.
                           Ui.OnForm("Form2", Sub(f)
                                                  Dim Login As Form2 = f
                                                  Login.ComboBox1.Text = "123456" : Login.TextBox4.Text = "654321"
                                                  ' LostAfter serves the form page once from its own
                                                  ' port, so the address must point at it before the
                                                  ' first click and back at the real server before the
                                                  ' second.
                                                  ALVIVIA_PPAD_ServerURL = Server.LostAfter(URL30)
                                                  Login.Button7.PerformClick()
                                                  ALVIVIA_PPAD_ServerURL = Server.Address
                                                  Login.Button7.PerformClick()
                                              End Sub)
                           Dim Main As Form1 = StartForm1()
                           Assert.Equal("123456", Main.TextBox3.Text)
                           Assert.Equal("มานี", Main.TextBox7.Text)
                           ' SelectedUserText must carry |rdiIN| for this six-digit login.
                           Assert.Contains("|rdiIN|", SelectedUserText)
                           Main.Close()
                       End Sub)
            End Using
            ' The timeout report quotes the configured EIM_Connect_Timeout, so the expected text
            ' is built from the current value.
            Assert.Equal("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", Ui.Messages(0))
        End Using
    End Sub

    <Fact>
    Public Sub NewVersionIsNoticedAndOffered()
        Using Server As New StandIn()
            ' versions.txt now lists only a newer version, so the start colours the version label
            ' red and offers the download.
            IO.File.WriteAllText(IO.Path.Combine(Server.Data, "versions.txt"), "EIM-2000" & vbLf)
            Ui.Run(Sub()
                       ' The queued Cancel goes to the first message box, the download question;
                       ' if that box has no Cancel button, Ui answers with its first button
                       ' instead.
                       Ui.Answers.Enqueue(DialogResult.Cancel)
                       Dim Main As Form1 = StartForm1("admin", "admin1234")
                       Assert.Equal(Color.Red, Main.Label142.BackColor)
                       Assert.Equal(AppVersion & " [EIM-2000 is Now Available! Click Here to Download]", Main.Label142.Text)
                       ' After the label's private click handler runs, Pump keeps messages flowing
                       ' for three seconds so the started program can log its command line before
                       ' Form1 closes.
                       Main.GetType().GetMethod("Label142_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Nothing, Nothing})
                       Ui.Pump(3000)
                       Main.Close()
                   End Sub)
            Assert.Equal("คุณต้องการ Download โปรแกรมรุ่นใหม่ (EIM-2000) หรือไม่?", Ui.Messages(0))
            Assert.Contains("iexplore.exe " & HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL32, IO.File.ReadAllText(IO.Path.Combine(Server.Folder, "programs.log")))
        End Using
    End Sub

    <Fact>
    Public Sub WithoutLoginForm1StaysOpenAndSavesSettings()
        Using Server As New StandIn()
            ' Button29 and ReadSystemTxt change these shared globals, so they are saved and
            ' restored for later tests.
            Dim Saved() As String = {ALVIVIA_PPAD_ServerURL_1, ALVIVIA_PPAD_ServerURL_2, EIM_Connect_Timeout, EIM_RetryConnection, EIM_IncrementalStep}
            Try
                Ui.Run(Sub()
                           ' Form2's LinkLabel1 handler ends the login with no user; Form1 still
                           ' shows, with TextBox3 empty.
                           Ui.OnForm("Form2", Sub(f) f.GetType().GetMethod("LinkLabel1_LinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing}))
                           Dim Main As Form1 = EIM.My.MyProject.Forms.Form1
                           Main.Show()
                           Assert.True(Main.Visible)
                           Assert.Equal("", Main.TextBox3.Text)
                           ' The five boxes of the settings tab feed Button29, which writes them
                           ' to the settings file.
                           Main.TabControl1.SelectedTab = Main.TabPage4
                           Main.TextBox11.Text = "127.0.0.1:1" : Main.TextBox12.Text = "127.0.0.1:2"
                           Main.TextBox13.Text = "20" : Main.TextBox14.Text = "3" : Main.TextBox15.Text = "4"
                           Main.Button29.PerformClick()
                           Main.Close()
                       End Sub)
                ' Clearing these first proves they come from the file: the timeout reads back as
                ' 24, the typed 20 plus the step 4 that ReadSystemTxt adds, so the file holds 20
                ' as typed.
                ALVIVIA_PPAD_ServerURL_1 = "" : EIM_Connect_Timeout = "" : EIM_RetryConnection = ""
                ReadSystemTxt()
                Assert.Equal({"127.0.0.1:1", "127.0.0.1:2", "24", "3", "4"}, {ALVIVIA_PPAD_ServerURL_1, ALVIVIA_PPAD_ServerURL_2, EIM_Connect_Timeout, EIM_RetryConnection, EIM_IncrementalStep})
                Assert.StartsWith("ลงทะเบียนผู้ใช้ใหม่", Ui.Messages(0))
            Finally
                ALVIVIA_PPAD_ServerURL_1 = Saved(0) : ALVIVIA_PPAD_ServerURL_2 = Saved(1) : EIM_Connect_Timeout = Saved(2) : EIM_RetryConnection = Saved(3) : EIM_IncrementalStep = Saved(4)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The server's own checks that every job rests on: a POST must answer its page's
    ''' ControlledCode and carry a token the server issued.
    ''' </summary>
    <Fact>
    Public Sub ServerRefusesWrongApprovedCodeAndUnknownToken()
        Using Server As New StandIn()
            ' Post reads the form page, copies its FormID and ControlledCode inputs, answers the
            ' code through the given function and posts fixed admin credentials; the reply's title
            ' starts with FINISH: or ERROR:.
            Dim Post = Function(Path As String, Answer As Func(Of String, String)) As String
                           Using Client As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                               Dim Page As String = Client.DownloadString(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & Path)
                               Dim Fields As New Specialized.NameValueCollection
                               For Each Input As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Page, "id=""(FormID|ControlledCode)""[^>]*value=""([^""]*)""")
                                   Fields(Input.Groups(1).Value) = Input.Groups(2).Value
                               Next
                               Fields("ApprovedCode") = Answer(Fields("ControlledCode"))
                               Fields("UserName") = "admin" : Fields("Password") = "48824229fb8aa36264ce470c6d6d9a84"
                               Dim Answered As String = Text.Encoding.UTF8.GetString(Client.UploadValues(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & Path, Fields))
                               Return Text.RegularExpressions.Regex.Match(Answered, "<title>(.*?)</title>").Groups(1).Value
                           End Using
                       End Function
            Assert.StartsWith("FINISH:", Post(URL30, Function(c) ApprovedCode(c)))
            ' c is text, so c * 1 makes it a number; adding 1 modulo 10 takes the next entry,
            ' wrapping 9 to 0, which differs for every index because all ten entries differ.
            Assert.StartsWith("ERROR:", Post(URL30, Function(c) ApprovedCode((c * 1 + 1) Mod 10)))
            ' A token the server never issued is refused even with the right code; clearing it
            ' afterwards leaves the shared global empty.
            RandomToken = "NOTISSUED"
            Assert.StartsWith("ERROR:", Post(URL21, Function(c) ApprovedCode(c)))
            RandomToken = ""
        End Using
    End Sub
End Class
