Imports System.IO

Public Class Form2
    ''' <summary>
    ''' Set to True only by a successful credential match or the registration link. Form2_Closing
    ''' ends the whole application when it is still False.
    ''' </summary>
    Dim LoginOK As Boolean = False
    ''' <summary>
    ''' Holds the number of backslash-separated segments in the server's response text. Segments 1
    ''' to Maxi-1 are scanned as user records.
    ''' </summary>
    Dim Maxi As Integer
    ''' <summary>
    ''' Holds every name read from Users.txt, each wrapped in brackets, for example "[123456][abc]".
    ''' The brackets let a lookup for "[12]" miss "[123456]", so a name is not mistaken for part of
    ''' a longer one.
    ''' </summary>
    Dim LocalUser As String = ""

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim I As Integer
        Dim bFlag As Boolean = False
        Dim ControlledCode As String
        Dim strPassword As String

        ' Both the user name and the password must be non-empty. SelectedUserText is cleared so no
        ' earlier selection survives a rejected attempt.
        If ComboBox1.Text = "" Or TextBox4.Text = "" Then
            MsgBox("ไม่ได้กำหนด 'รหัสผู้ใช้' และ/หรือ 'รหัสผ่าน'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : SelectedUserText = ""
            Exit Sub
        End If
        Dim ErrNo As Integer = 0
        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow : Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"
        ' A six-digit numeric user name skips the character check. Otherwise each field goes
        ' through Form8.CheckErrorInput, and any non-zero total stops the login through
        ' Exit_the_Sub.
        If Len(ComboBox1.Text) = 6 And IsNumeric(ComboBox1.Text) Then
        Else
            ErrNo = ErrNo + Form8.CheckErrorInput(ComboBox1.Text, True)
            ErrNo = ErrNo + Form8.CheckErrorInput(TextBox4.Text, True)
        End If
        If ErrNo <> 0 Then MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : GoTo Exit_the_Sub
        ' The flag is reset before navigating so that Wait sees only this page's
        ' DocumentCompleted. The timeout is given in seconds and multiplied by 1000.
        DocumentLoadCompleted = False : Me.WebBrowser3.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL30)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
        ' A page title of "EIM" is taken as proof that the login page loaded. Any other title
        ' shows the server-address message.
        If WebBrowser3.DocumentTitle = "EIM" Then
            Dim MaxRetry As Integer

            ' A six-digit numeric ID sends the password exactly as typed. Any other name sends the
            ' lower-cased GetHash of the password wrapped in brackets.
            If Len(ComboBox1.Text) = 6 And IsNumeric(ComboBox1.Text) Then
                strPassword = TextBox4.Text
                GoTo Skip
            End If

            strPassword = LCase(GetHash("[" & TextBox4.Text & "]"))
Skip:
            ' Attempts are counted from 1 up to EIM_RetryConnection. Attempt n waits
            ' EIM_Connect_Timeout + (n-1)*EIM_IncrementalStep seconds; with 10 and 5, attempts
            ' wait 10 s, 15 s, 20 s, and so on.
            MaxRetry = 1
            Do
                Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow : Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ค้นหาผู้ใช้ (" & MaxRetry & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."
                If WebBrowser3.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                ' Each attempt reads the ControlledCode value the page supplies and writes back
                ' ApprovedCode computed from it, along with the user name and password, before
                ' clicking Submit. If the page has no ControlledCode element, the loop stops and
                ' the title checks below decide the outcome.
                ControlledCode = WebBrowser3.Document.GetElementById("ControlledCode").GetAttribute("value")
                WebBrowser3.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
                WebBrowser3.Document.GetElementById("UserName").SetAttribute("value", ComboBox1.Text)
                WebBrowser3.Document.GetElementById("Password").SetAttribute("value", strPassword)
                ' The flag is cleared before the click so that Wait blocks until the response page
                ' completes.
                DocumentLoadCompleted = False : WebBrowser3.Document.GetElementById("Submit").InvokeMember("click")
                Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow : Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ค้นหาผู้ใช้ (" & MaxRetry & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."
                Wait((EIM_Connect_Timeout + (MaxRetry - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                MaxRetry = MaxRetry + 1
                ' The login page is reloaded for another attempt only while retries remain and the
                ' title lacks "FINISH:". This keeps a finished result page from being replaced.
                If MaxRetry <= EIM_RetryConnection And InStr(1, WebBrowser3.DocumentTitle, "FINISH:") = 0 Then
                    DocumentLoadCompleted = False : Me.WebBrowser3.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL30)
                    Wait((EIM_Connect_Timeout + (MaxRetry - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                End If
                DeleteTemporaryInternetFilesAfterNavigate()
            Loop Until MaxRetry > EIM_RetryConnection Or InStr(1, WebBrowser3.DocumentTitle, "FINISH:") > 0
            ' An "ERROR:" title is shown to the user as it stands. A "FINISH:" title means the
            ' response holds user records. Anything else is treated as a timeout.
            If InStr(1, WebBrowser3.DocumentTitle, "ERROR:") > 0 Then
                MsgBox(WebBrowser3.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            ElseIf InStr(1, WebBrowser3.DocumentTitle, "FINISH:") > 0 Then
                Maxi = maxColumn(WebBrowser3.DocumentText, "\")
                For I = 1 To Maxi - 1
                    ' Records are "|"-separated, with field 2 holding the user name. For a numeric
                    ' ID only the name must match, and the sent password is swapped for a fixed
                    ' marker in SelectedUserText.
                    If Len(ComboBox1.Text) = 6 And IsNumeric(ComboBox1.Text) Then
                        If ComboBox1.Text = inString(inString(WebBrowser3.DocumentText, "\", I), "|", 2) Then
                            bFlag = True
                            SelectedUserText = inString(WebBrowser3.DocumentText, "\", I)
                            SelectedUserText = Replace(SelectedUserText, "|" & strPassword & "|", "|rdiIN|")
                            Exit For
                        End If
                    Else
                        ' Other names must match both field 2 and the hashed password in field 3.
                        ' The hash in SelectedUserText is then replaced by the password as typed.
                        If ComboBox1.Text = inString(inString(WebBrowser3.DocumentText, "\", I), "|", 2) And strPassword = inString(inString(WebBrowser3.DocumentText, "\", I), "|", 3) Then
                            bFlag = True
                            SelectedUserText = inString(WebBrowser3.DocumentText, "\", I)
                            SelectedUserText = Replace(SelectedUserText, "|" & strPassword & "|", "|" & TextBox4.Text & "|")
                            Exit For
                        End If
                    End If
                Next
                If bFlag = True Then
                    LoginOK = True
                    ' The user is appended to Users.txt only if that name is absent from the
                    ' bracketed LocalUser list, which keeps the file free of repeats. Errors while
                    ' creating the folder or writing the file are ignored.
                    If InStr(1, LocalUser, "[" & ComboBox1.Text & "]") = 0 Then
                        On Error Resume Next
                        If Dir(EIM_SystemFolder, vbDirectory) = "" Then MkDir(EIM_SystemFolder)
                        Dim objWriter As New System.IO.StreamWriter(EIM_SystemFolder & "\Users.txt", True)
                        objWriter.WriteLine(ComboBox1.Text)
                        objWriter.Close()
                    End If
                    ' Closing with LoginOK True lets Form2_Closing return without ending the
                    ' application.
                    Me.Close()
                Else
                    ' Clearing the password box forces the user to retype it after a failed match.
                    MsgBox("ระบบตรวจไม่พบ 'รหัสผู้ใช้' และ 'รหัสผ่าน' ที่สอดคล้องกัน", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!") : SelectedUserText = "" : TextBox4.Text = ""
                End If
            Else
                MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If
        Else
            MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If
' Every path, including the early GoTo, resets the status label here.
Exit_the_Sub:
        Form1.ToolStripStatusLabel3.ForeColor = Color.Black : Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

    ''' <summary>
    ''' Load fills the status label and the saved-user list and checks the program version. The
    ''' time-difference label turns red at 600 seconds or more, brown from 300 to 599 (for example
    ''' 450), and dark green below 300.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If UserTypeVerification = False Then Me.Text = Me.Text & " [สถานะการตรวจสอบสิทธิผู้ใช้: ปิด]"
        Me.Label2.Text = "มีเวลาแตกต่างจากเครื่องนี้ " & Format(DiffTimeMessages * 1, "##,##0") & " วินาที"
        If DiffTimeMessages * 1 >= 600 Then
            Me.Label2.ForeColor = Color.Red
        ElseIf DiffTimeMessages * 1 >= 300 Then
            Me.Label2.ForeColor = Color.Brown
        Else : Me.Label2.ForeColor = Color.DarkGreen
        End If
        DocumentLoadCompleted = False : Me.WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL10)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        ' A blank first entry lets the user type a name that is not in the saved list.
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")
        If Dir(EIM_SystemFolder & "\Users.txt", vbNormal) <> "" Then
            On Error Resume Next
            Dim objReader As New System.IO.StreamReader(EIM_SystemFolder & "\Users.txt")
            Dim UserList As String = ""
            ' Reading stops at end of file (ReadLine returns Nothing) or at the first error raised
            ' under Resume Next.
            Do
                UserList = objReader.ReadLine()
                If UserList Is Nothing Then
                Else
                    LocalUser = LocalUser & "[" & UserList & "]"
                    ComboBox1.Items.Add(UserList)
                End If
            Loop Until UserList Is Nothing Or Err.Number <> 0
            objReader.Close()
            On Error GoTo 0
        End If

        ActivateDeleteTemporaryInternetFilesProcess()

        ' A mismatch between AppVersion and the title of Form1.WebBrowser23 offers a download.
        ' Either way, Label142 is left red with the new version's name in it.
        If AppVersion <> Form1.WebBrowser23.DocumentTitle Then
            If MsgBox("คุณต้องการ Download โปรแกรมรุ่นใหม่ (" & Form1.WebBrowser23.DocumentTitle & ") หรือไม่?", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "ข้อความ: EIM ตรวจพบโปรแกรมรุ่นใหม่") = MsgBoxResult.Ok _
            Then DocumentLoadCompleted = False : Process.Start("iexplore.exe", Form1.WebBrowser23.Url.ToString()) : Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted) : DeleteTemporaryInternetFilesAfterNavigate()
            Form1.Label142.Text = AppVersion & " [" & Form1.WebBrowser23.DocumentTitle & " is Now Available! Click Here to Download]"
            Form1.Label142.BackColor = Color.Red
            Form1.ToolTip1.SetToolTip(Form1.Label142, "ระบบจะแสดงข้อความและแถบสีเช่นนี้ตลอดไปจนกว่าคุณจะปรับปรุงโปรแกรมเป็นรุ่นปัจจุบัน")
        End If

    End Sub

    ''' <summary>
    ''' Closing without a login removes the token, clears temporary files and ends the whole
    ''' application.
    ''' </summary>
    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If LoginOK = False Then
            Form1.DelToken()
            DeleteTemporaryInternetFilesAfterNavigate()
            End
        End If
    End Sub

    ''' <summary>
    ''' The form closes with LoginOK True and an empty SelectedUserText, so the application keeps
    ''' running with no user selected.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        MsgBox("ลงทะเบียนผู้ใช้ใหม่ได้ที่แท็บ 'กำหนดค่าระบบ' แถบรายการทางด้านซ้ายมือ", MsgBoxStyle.Information, "ข้อความ: ลงทะเบียนใหม่")
        SelectedUserText = ""
        LoginOK = True
        Me.Close()

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        MsgBox("กรุณาติดต่อ ผู้ดูแลระบบ: ฝ่ายสัญญาซื้อขายไฟฟ้า โทรศัพท์: 020000000", MsgBoxStyle.Information, "ข้อความ: ลืมรหัสผู้ใช้งาน")
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        MsgBox("เวลาที่ระบบใช้อ้างอิงการบันทึกข้อมูลต่างๆ จะเป็นเวลาตามเครื่องแม่ข่าย zenratix.", MsgBoxStyle.Information, "ข้อความ: เกี่ยวกับ " & AppVersion)
    End Sub

    Private Sub TextBox4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox4.KeyPress
        ' Pressing Enter in the password box runs the same login path as the button.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then Button7_Click(sender, e)
    End Sub

    Private Sub WebBrowser3_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser3.DocumentCompleted
        ' WebBrowser3 and WebBrowser1 share the one DocumentLoadCompleted flag that the Wait calls
        ' receive, so a completion from either browser releases a pending wait.
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub
End Class
