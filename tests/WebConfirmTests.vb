Imports EIM
Imports EIM.Module1

''' <summary>
''' The web-confirm jobs as Form1 joins them (tab "ALVIVIA Web Confirm": Button24 details, Button25
''' editing, Button26 report page, Button27 new report, Button28 reload), against the server and
''' browser-engine stand-ins, on the reports of the server's data.
''' </summary>
<Collection("UI")>
Public Class WebConfirmTests
    ''' <summary>
    ''' The remark stored for a 2569-12 report, whose month runs to day 31; a 2569-11 report gets
    ''' the same text ending at day 30, as the copy test below shows.
    ''' </summary>
    Private Const Remark12 As String = "ช่วงการซื้อขายตั้งแต่วันที่ 01 เวลา 00.00 น. ถึงวันที่ 31 เวลา 24.00 น."

    ''' <summary>
    ''' Starts Form1 on its web-confirm tab. Unnamed dialogs get answered: the YES prompt, the
    ''' upload's four-digit card (the prompt's last four characters) and the file dialog (File).
    ''' </summary>
    Private Shared Function Start(ByVal User As String, ByVal Password As String, Optional ByVal File As String = "") As Form1
        ' An empty name matches every unnamed dialog, and each new instance gets this action once.
        ' A dialog with an Open button is the file dialog: its editable combo box gets File and
        ' Open is clicked; any other is an input box whose first label is the prompt, answered YES
        ' when the prompt asks for it and otherwise with the prompt's last four characters.
        Ui.OnForm("", Sub(b)
                          Dim Open = b.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.Text = "Open")
                          If Open IsNot Nothing Then
                              b.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = File
                              Open.PerformClick()
                          Else
                              Dim Prompt As String = b.Controls.OfType(Of Label).First().Text
                              b.Controls.OfType(Of TextBox).First().Text = If(Prompt.Contains("YES"), "YES", Right(Prompt, 4))
                              b.AcceptButton.PerformClick()
                          End If
                      End Sub)
        ' Start runs inside Ui.Run, after it cleared the actions, so the dialog action above stays
        ' for every later dialog until a test replaces it.
        Dim Main As Form1 = StartTests.StartForm1(User, Password)
        Main.TabControl1.SelectedTab = Main.TabPage3
        Return Main
    End Function

    ''' <summary>Acts on a form once shown, and closes it if the action left it open or failed.</summary>
    Private Shared Sub OnForm(ByVal Name As String, ByVal Act As Action(Of Form))
        ' Ui.Run waits up to two minutes for the test's window to close; closing in Finally keeps
        ' a failed assert from leaving a modal form open, so the failure surfaces instead of that
        ' timeout.
        Ui.OnForm(Name, Sub(f)
                            Try
                                Act(f)
                            Finally
                                If f.Visible Then f.Close()
                            End Try
                        End Sub)
    End Sub

    ''' <summary>Runs a form's private handler, as a click on a link or a text box does.</summary>
    Private Shared Sub Handler(ByVal f As Form, ByVal Name As String)
        ' The form itself goes in as sender and Nothing as the event arguments.
        f.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, Nothing})
    End Sub

    Private Shared Function Row(ByVal Main As Form1, ByVal i As Integer) As String()
        ' The first subitem is the item's own text, the row number, so index 7 of the array is the
        ' status column.
        Return Main.ListView2.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()
    End Function

    ''' <summary>The server's stored report: index n is DocDetails field n + 2.</summary>
    Private Shared Function Stored(ByVal Server As StandIn, ByVal DocNumber As String) As String()
        ' Lines are split on ^ and matched on field 1, the document number; Nothing comes back
        ' when no line carries it.
        Return Server.DataLines("reports.txt").Select(Function(l) l.Split("^"c)).FirstOrDefault(Function(f) f.Length > 1 AndAlso f(1) = DocNumber)
    End Function

    Private Shared Sub FillPage01(ByVal f As Form10, ByVal Energy As String)
        ' Producer symbol, period and energy are filled first in every PAGE01 case.
        f.ComboBox1.Text = "SPPA" : f.ComboBox2.Text = "2569-12" : f.TextBox1.Text = Energy
    End Sub

    <Fact>
    Public Sub Form10SendsPage01WithRowAndAttachmentAndPage03()
        Using Server As New StandIn()
            ' The file dialog that Button35 opens is answered with this path through Start's
            ' dialog action, and the server keeps the uploaded bytes.
            Dim Pdf As String = IO.Path.Combine(Server.Folder, "meter.pdf")
            IO.File.WriteAllText(Pdf, "%PDF-1.4 meter")
            Dim Attached As String = ""
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234", Pdf)
                       ' After login, Form1 lists the periods and producers the server allows;
                       ' ListBox1 joins a symbol and its name with a tab.
                       Assert.Equal({"2569-12", "SPPA", "SPPA" & vbTab & "บริษัท สยามเพาเวอร์ จำกัด"}, {Main.ComboBox26.Items(0), Main.ComboBox27.Items(0), Main.ListBox1.Items(0)})
                       ' Row 0 is the first of the two reports this producer sees; the server's
                       ' data holds a third, for another producer, that only the reviewer tests
                       ' show.
                       Assert.Equal({"1", "2569-11", "SPPA", "PAGE01", "WC000001", "สมชาย", "2026-12-02T09:15:00", "Accept", "สมศรี", "2026-12-03T14:00:00", "418203", "905531"}, Row(Main, 0))
                       Assert.Equal(2, Main.ListView2.Items.Count)
                       ' Button3 adds a row from the four time combos, the meter text and the
                       ' event; Button35 uploads the attachment and leaves the stored name in
                       ' TextBox67, read before Button1 sends the report.
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            FillPage01(Entry, "1400000.25")
                                            Entry.ComboBox3.Text = "05" : Entry.ComboBox4.Text = "08.00" : Entry.ComboBox5.Text = "05" : Entry.ComboBox6.Text = "09.15"
                                            Entry.TextBox10.Text = "Main" : Entry.ComboBox9.Text = "ปรับแต่ง"
                                            Entry.Button3.PerformClick()
                                            Entry.Button35.PerformClick()
                                            Attached = Entry.TextBox67.Text
                                            ' The attachment box lists the stored files (URL25 |OTHER) in Form6.
                                            Dim Title As String = ""
                                            ' The Form6 action is registered just before the click
                                            ' that opens it, and the title is read while the page
                                            ' is shown.
                                            OnForm("Form6", Sub(v) Title = CType(v, Form6).WebBrowser1.DocumentTitle)
                                            Handler(Entry, "TextBox68_MouseClick")
                                            Assert.Equal("FINISH: ไฟล์สิ่งแนบ 1 ไฟล์", Title)
                                            Entry.Button1.PerformClick()
                                        End Sub)
                       ' Each Button27 click opens a new-report Form10, which gets whatever action
                       ' is registered under that name when it shows.
                       Main.Button27.PerformClick()
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            ' Tab 1 is PAGE03: producer, period, a list of days,
                                            ' the time combos, meter M and event DDTT; Button5
                                            ' adds the row and Button6 sends the page.
                                            Entry.TabControl1.SelectTab(1)
                                            Entry.ComboBox14.Text = "SPPA" : Entry.ComboBox13.Text = "2569-12" : Entry.TextBox9.Text = "06,13,20,27"
                                            Entry.ComboBox12.Text = "10" : Entry.ComboBox11.Text = "08.00" : Entry.ComboBox10.Text = "10" : Entry.ComboBox8.Text = "16.00"
                                            Entry.ComboBox15.Text = "M" : Entry.ComboBox7.Text = "DDTT"
                                            Entry.Button5.PerformClick()
                                            Entry.Button6.PerformClick()
                                        End Sub)
                       Main.Button27.PerformClick()
                       ' Button28 reloads the list: the two new reports follow the two already
                       ' shown and are numbered after the three in the server's data.
                       Main.Button28.PerformClick()
                       Assert.Equal({"2569-12", "SPPA", "PAGE01", "WC000004"}, Row(Main, 2).Skip(1).Take(4))
                       Assert.Equal({"2569-12", "SPPA", "PAGE03", "WC000005"}, Row(Main, 3).Skip(1).Take(4))
                       Main.Close()
                   End Sub)
            ' The stored attachment name starts with the producer symbol, and the file sits in the
            ' period and producer folders under the web-confirm files.
            Assert.StartsWith("SPPA_", Attached)
            Assert.Equal("%PDF-1.4 meter", IO.File.ReadAllText(IO.Path.Combine(Server.Data, "files" & URL27_WC & "/2569-12/SPPA/" & Attached)))
            Assert.Contains("FINISH: บันทึกรายงาน PAGE01 เลขที่เอกสาร WC000004 สถานะ Waiting", Ui.Messages)
            ' Skip(2).Take(10) covers fields 2 to 11: PAGE01 keeps its energy in field 6 and its
            ' row in field 7, two - fields follow, and the reporter is kept as name;position.
            Dim P1 As String() = Stored(Server, "WC000004"), P3 As String() = Stored(Server, "WC000005")
            Assert.Equal({"PPASPP", "SPPA", "2569-12", "1", "1400000.25", "05,08.00,05,09.15,Main,ปรับแต่ง,;", "-", "-", Remark12, "สมชาย;ผู้จัดการโรงไฟฟ้า"}, P1.Skip(2).Take(10))
            ' Field 13 is the status and field 20 the attachment name.
            Assert.Equal({"Waiting", Attached}, {P1(13), P1(20)})
            ' PAGE03 puts - in fields 6 and 7 and keeps its days and its row in fields 8 and 9
            ' instead; with no attachment, field 20 is -.
            Assert.Equal({"3", "-", "-", "06,13,20,27", "10,08.00,10,16.00,M,DDTT,;", Remark12, "Waiting", "-"}, {P3(5), P3(6), P3(7), P3(8), P3(9), P3(10), P3(13), P3(20)})
        End Using
    End Sub

    <Fact>
    Public Sub Form10RefusesAForbiddenCharacter()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234")
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            FillPage01(Entry, "1400000.25")
                                            ' An apostrophe in TextBox2 breaks the input rule, so
                                            ' Button1 shows the constraint message and sends
                                            ' nothing.
                                            Entry.TextBox2.Text = "ปรับ'ปรุง"
                                            Entry.Button1.PerformClick()
                                            ' A "," in a row's meter text would shift the row's fields.
                                            Entry.TextBox2.Text = "ปรับปรุง"
                                            Entry.ComboBox3.Text = "05" : Entry.ComboBox4.Text = "08.00" : Entry.ComboBox5.Text = "05" : Entry.ComboBox6.Text = "09.15"
                                            ' The comma in the meter text leads to the same
                                            ' constraint message, the second one the assert below
                                            ' counts, and the form stays open.
                                            Entry.TextBox10.Text = "Main,Back" : Entry.ComboBox9.Text = "ปรับแต่ง"
                                            Entry.Button3.PerformClick()
                                            Entry.Button1.PerformClick()
                                            Assert.True(Entry.Visible)
                                        End Sub)
                       Main.Button27.PerformClick()
                       Main.Close()
                   End Sub)
            Assert.Equal(2, Ui.Messages.Where(Function(m) m = "ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^'""""").Count())
            ' Neither attempt was stored: only the three reports the data began with remain.
            Assert.Equal(3, Server.DataLines("reports.txt").Count(Function(l) l.StartsWith("SP")))
        End Using
    End Sub

    ''' <summary>After a look at a report's details, Form10's notepad (Form12) checks and returns rows.</summary>
    <Fact>
    Public Sub Form12ReturnsCheckedRowsToForm10AndRefusesABadTime()
        Using Server As New StandIn()
            ' Rows is the notepad text as it must be stored: two rows, each closed by ;.
            Dim Rows As String = "05,08.00,05,09.15,Main,ปรับแต่ง,;30,23.45,31,00.00,Back,อื่นๆ,;"
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234")
                       OnForm("Form12", Sub(f)
                                            Dim Notepad As Form12 = f
                                            ' An end time of 09.10 fails the check of field 4, so
                                            ' Button4 keeps the notepad open; the rows then go
                                            ' back with a line break after each ;, and the
                                            ' returned list holds them without it.
                                            Notepad.TextBox1.Text = "05,08.00,05,09.10,Main,ปรับแต่ง,;"
                                            Notepad.Button4.PerformClick()
                                            Assert.True(Notepad.Visible)
                                            Notepad.TextBox1.Text = Rows.Replace(";", ";" & vbLf)
                                            Notepad.Button4.PerformClick()
                                        End Sub)
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            FillPage01(Entry, "1400000.25")
                                            ' LinkLabel3 opens Form12 on the typed rows and puts
                                            ' the rows it returns back into ListBox1, followed by
                                            ' a blank item.
                                            Handler(Entry, "LinkLabel3_LinkClicked")
                                            Assert.Equal({"05,08.00,05,09.15,Main,ปรับแต่ง,;", "30,23.45,31,00.00,Back,อื่นๆ,;", ""}, Entry.ListBox1.Items.Cast(Of String))
                                            ' The row buttons work on the refilled list: add goes above the selected blank row, delete takes it away.
                                            Entry.ComboBox3.Text = "06" : Entry.Button3.PerformClick()
                                            Entry.ListBox1.SelectedIndex = 2 : Entry.Button7.PerformClick()
                                            Assert.Equal(3, Entry.ListBox1.Items.Count)
                                            ' The stored rows equal Rows, so the row Button3 added
                                            ' is the one Button7 deleted.
                                            Entry.Button1.PerformClick()
                                        End Sub)
                       ' Button24 opens Form11 in details mode, checked here and then closed;
                       ' Button27 afterwards opens Form10 for the notepad steps.
                       OnForm("Form11", Sub(f) Assert.Equal("รายละเอียด", mode_public))
                       Main.ListView2.Items(0).Selected = True
                       Main.Button24.PerformClick()
                       Main.Button27.PerformClick()
                       Main.Close()
                   End Sub)
            Assert.Contains("ตรวจพบข้อมูล #4 ไม่ถูกต้อง", Ui.Messages)
            ' Field 7 of the stored PAGE01 report holds its rows.
            Assert.Equal(Rows, Stored(Server, "WC000004")(7))
        End Using
    End Sub

    <Fact>
    Public Sub Form11SavesAProducerEdit()
        Using Server As New StandIn()
            ' WC000001 is still open to its producer here, for a PAGE01 row.
            Dim Reports As String = IO.Path.Combine(Server.Data, "reports.txt")
            IO.File.WriteAllText(Reports, IO.File.ReadAllText(Reports).Replace("^Accept^418203^", "^Waiting^418203^"))
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234")
                       ' Row edits are refused with a ";" in the meter text, as one character, or
                       ' with an empty event.
                       Dim Typed As New Queue(Of String)({"01,00.00,01,08.30,M;01,ปรับแต่ง,;", "x", "05,08.00,05,16.00,,DDTT,;"})
                       Ui.OnForm("", Sub(b)
                                         b.Controls.OfType(Of TextBox).First().Text = If(Typed.Count > 0, Typed.Dequeue(), "YES")
                                         b.AcceptButton.PerformClick()
                                     End Sub)
                       ' Row 0, now Waiting, opens in Form11; a double-click on its first row asks
                       ' for the row text in an input box.
                       OnForm("Form11", Sub(f)
                                            Dim Review As Form11 = f
                                            Review.ListView2.FocusedItem = Review.ListView2.Items(0)
                                            Handler(Review, "ListView2_DoubleClick")
                                        End Sub)
                       ' Row 0 is deselected again so the next Button25 opens row 1 alone.
                       Main.ListView2.Items(0).Selected = True
                       Main.Button25.PerformClick()
                       Main.ListView2.Items(0).Selected = False
                       OnForm("Form11", Sub(f)
                                            Dim Review As Form11 = f
                                            ' Row 1 is the PAGE03 report, opened for editing with
                                            ' its days in TextBox1.
                                            Assert.Equal({"PAGE03", "Waiting", "02,09,16,23,30", "แก้ไข"}, {Review.Label10.Text, Review.Label11.Text, Review.TextBox1.Text, mode_public})
                                            Review.ListView2.FocusedItem = Review.ListView2.Items(0)
                                            Handler(Review, "ListView2_DoubleClick") : Handler(Review, "ListView2_DoubleClick")
                                            ' Day 30 leaves the days list, and the remark says
                                            ' why.
                                            Review.TextBox1.Text = "02,09,16,23" : Review.TextBox2.Text = "หยุดวันที่ 30"
                                            ' A server lost after the form page: the timeout is reported.
                                            ALVIVIA_PPAD_ServerURL = Server.LostAfter(URL35)
                                            ' Each Button4 first asks คุณแน่ใจหรือไม่?; the first
                                            ' send meets the lost server and reports the timeout,
                                            ' and the second, back on the real address, saves.
                                            Review.Button4.PerformClick()
                                            ALVIVIA_PPAD_ServerURL = Server.Address
                                            Review.Button4.PerformClick()
                                        End Sub)
                       Main.ListView2.Items(1).Selected = True
                       Main.Button25.PerformClick()
                       Dim Saved As String() = Stored(Server, "WC000002")
                       ' Form1 refreshes row 1 from the saved record: status Waiting, the time
                       ' from field 12 and - in the review columns; the row is then coloured Cyan.
                       Assert.Equal({"2", "2569-11", "SPPA", "PAGE03", "WC000002", "สมชาย", Saved(12), "Waiting", "-", "-", "-", "-"}, Row(Main, 1))
                       Assert.Equal(Color.Cyan, Main.ListView2.Items(1).BackColor)
                       Main.Close()
                   End Sub)
            ' Skip(1) leaves out the start's news prompt; the three refusals of the typed rows
            ' come first, in the order typed.
            Assert.Equal({"ตรวจพบรูปแบบไม่ถูกต้อง", "ตรวจพบรูปแบบไม่ถูกต้อง", "ตรวจพบข้อมูล #5 ไม่ถูกต้อง", "คุณแน่ใจหรือไม่?", "'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ",
                          "คุณแน่ใจหรือไม่?", "FINISH: บันทึกเอกสาร WC000002 เรียบร้อย"}, Ui.Messages.Skip(1))
            Dim Report As String() = Stored(Server, "WC000002")
            ' The days and remark changed while the row stayed as it was, and field 19 gains an
            ' entry naming the edit, the status and the editor.
            Assert.Equal({"02,09,16,23", "05,08.00,05,16.00,M,DDTT,;", "หยุดวันที่ 30", "สมชาย;ผู้จัดการโรงไฟฟ้า", "Waiting"}, {Report(8), Report(9), Report(10), Report(11), Report(13)})
            Assert.EndsWith(" แก้ไข (Waiting) โดย สมชาย;", Report(19))
        End Using
    End Sub

    ''' <summary>
    ''' The reviewer's Accept updates Form1's row; the row keeps its loaded record, so opening it
    ''' again offers the stale Waiting status, which the server refuses.
    ''' </summary>
    <Fact>
    Public Sub Form11SavesAReviewerAcceptAndTheServerRefusesTheStaleStatus()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       ' The reviewer login also sees the other producer's report, as row 2.
                       Dim Main As Form1 = Start("somsri", "somsri1234")
                       OnForm("Form11", Sub(f)
                                            Dim Review As Form11 = f
                                            ' Button1 sets the decision, TextBox4 carries the
                                            ' reviewer's note and Button4 sends it.
                                            Review.Button1.PerformClick()
                                            Review.TextBox4.Text = "ตรวจแล้ว"
                                            Review.Button4.PerformClick()
                                        End Sub)
                       Main.ListView2.Items(2).Selected = True
                       Main.Button25.PerformClick()
                       Dim Saved As String() = Stored(Server, "WC000003")
                       ' Fields 13, 6, 16 and 17 hold status, energy, note and reviewer; the
                       ' stored energy keeps three decimals.
                       Assert.Equal({"Accept", "802115.500", "ตรวจแล้ว", "สมศรี;วิศวกรตรวจสอบ"}, {Saved(13), Saved(6), Saved(16), Saved(17)})
                       ' Row 2 now shows Accept with the reviewer, and fields 18, 14 and 15 for
                       ' the review time and the two codes; field 14 is six digits.
                       Assert.Equal({"3", "2569-12", "SPPB", "PAGE01", "WC000003", "มานี", "2026-12-10T11:05:00", "Accept", "สมศรี", Saved(18), Saved(14), Saved(15)}, Row(Main, 2))
                       Assert.Matches("^\d{6}$", Saved(14))
                       OnForm("Form11", Sub(f)
                                            Dim Review As Form11 = f
                                            ' The reopened form shows Waiting from the record the
                                            ' row loaded, so Button2 and Button4 send a stale old
                                            ' status, the server refuses it, and the form stays
                                            ' open.
                                            Assert.Equal("Waiting", Review.Label11.Text)
                                            Review.Button2.PerformClick()
                                            Review.Button4.PerformClick()
                                            Assert.True(Review.Visible)
                                        End Sub)
                       Main.Button25.PerformClick()
                       ' After the refusal the row, like the stored report, stays at Accept.
                       Assert.Equal("Accept", Row(Main, 2)(7))
                       Main.Close()
                   End Sub)
            Assert.Equal("ERROR: สถานะเอกสารเปลี่ยนเป็น Accept แล้ว!", Ui.Messages.Last())
            Assert.Equal("Accept", Stored(Server, "WC000003")(13))
        End Using
    End Sub

    <Fact>
    Public Sub Form11MakesANewReportInForm10FromTheRecord()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234")
                       ' Button5 starts a new report from the record, so Form10 opens filled while
                       ' Form11 is still open.
                       OnForm("Form11", Sub(f) CType(f, Form11).Button5.PerformClick())
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            ' The copied energy keeps the record's thousands
                                            ' commas, CheckBox1 is ticked and the PAGE03 tab is
                                            ' disabled for this PAGE01 copy.
                                            Assert.Equal({"SPPA", "2569-11", "1,523,400.125", "01,00.00,01,08.30,M01,ปรับแต่ง,;"}, {Entry.ComboBox1.Text, Entry.ComboBox2.Text, Entry.TextBox1.Text, Entry.ListBox1.Items(0)})
                                            Assert.Equal({True, False}, {Entry.CheckBox1.Checked, Entry.TabControl1.TabPages(1).Enabled})
                                            Entry.Button1.PerformClick()
                                        End Sub)
                       Main.ListView2.Items(0).Selected = True
                       Main.Button25.PerformClick()
                       ' By the time Button25 returns both dialogs are gone, Form11 closed after
                       ' its action ends.
                       Assert.Equal({"Form1"}, Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name))
                       Main.Close()
                   End Sub)
            Dim Report As String() = Stored(Server, "WC000004")
            ' The copy becomes WC000004; its remark starts with [[SHOW]] and ends at day 30, the
            ' last day of 2569-11.
            Assert.Equal({"SPPA", "2569-11", "1", "1,523,400.125", "01,00.00,01,08.30,M01,ปรับแต่ง,;", "-", "-",
                          "[[SHOW]]ช่วงการซื้อขายตั้งแต่วันที่ 01 เวลา 00.00 น. ถึงวันที่ 30 เวลา 24.00 น.", "สมชาย;ผู้จัดการโรงไฟฟ้า", "Waiting"}, Report.Skip(3).Take(9).Append(Report(13)))
        End Using
    End Sub

    ''' <summary>
    ''' Accepting makes the page and writes history "2"; the MD5 check reads the page shown. Opening
    ''' the page again stops where Mono throws (RefreshPage's DomDocument in Load, so no history
    ''' "3"), yet the form stays and its check still compares; the preview writes "4" and throws.
    ''' </summary>
    <Fact>
    Public Sub Form13AcceptsADecidedReportAndChecksItsMd5()
        Using Server As New StandIn()
            ' The expected check message: the code from the database, the code found in the page,
            ' and the verdict that they match, on CR LF lines.
            Dim Md5Match As String = "รหัสจากฐานข้อมูล : b6aae608c910ac08789fcbbcf58e7ca2" & vbCrLf & "รหัสที่พบในเอกสาร : b6aae608c910ac08789fcbbcf58e7ca2" & vbCrLf & vbCrLf & "[รหัสทั้งสองถูกต้องและตรงกัน]"
            ' Open logs the reviewer in, registers the Form13 action and opens row 0's report page
            ' with Button26; each Ui.Run below calls it.
            Dim Open = Sub(Act As Action(Of Form13))
                           Dim Main As Form1 = Start("somsri", "somsri1234")
                           OnForm("Form13", Sub(f) Act(f))
                           Main.ListView2.Items(0).Selected = True
                           Main.Button26.PerformClick()
                           Main.Close()
                       End Sub
            Ui.Run(Sub() Open(Sub(Viewer)
                                  ' The first click accepts and builds the page, Button1 then
                                  ' becomes the check, and the second click compares the MD5
                                  ' codes.
                                  Assert.Equal({"เปิดเอกสาร #1", "ยอมรับ", "EWC"}, {Viewer.Text, Viewer.Button1.Text, Viewer.WebBrowser1.DocumentTitle})
                                  Viewer.Button1.PerformClick()
                                  Assert.Equal("ตรวจสอบเอกสาร", Viewer.Button1.Text)
                                  Viewer.Button1.PerformClick()
                              End Sub))
            ' After the news prompt come the build message and the matching codes.
            Assert.Equal({"สร้างเอกสารสำเร็จแล้ว", Md5Match}, Ui.Messages.Skip(1))
            ' The page is kept under the URL39 files as period_producer_document-P1.html.
            Dim PagePath As String = IO.Path.Combine(Server.Data, "files" & URL39 & "/2569-11_SPPA_WC000001-P1.html")
            Dim Page As String = IO.File.ReadAllText(PagePath)
            Assert.Contains("<title>EWC 2569-11_SPPA_WC000001-P1</title>", Page)
            Dim History As String = Folder_DAT_History & "\History.txt"
            ' History.txt holds one line: a timestamp, the user, action 2, the page name and the
            ' page type.
            Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d\|somsri\|2\|2569-11_SPPA_WC000001\|PAGE01$", IO.File.ReadAllLines(History).Single())

            ' The check compares with the page shown: a page whose code was changed differs.
            IO.File.WriteAllText(PagePath, Page.Replace("value=""b6aae608c910ac08789fcbbcf58e7ca2""", "value=""0"""))
            ' Ui.Run rethrows a failure as a plain Exception, the exact type Assert.Throws(Of
            ' Exception) needs, with Mono's error inside; the action still runs because the form
            ' stays open.
            Dim Stopped = Assert.Throws(Of Exception)(Sub() Ui.Run(Sub() Open(Sub(Viewer)
                                                                                  Assert.Equal("ตรวจสอบเอกสาร", Viewer.Button1.Text)
                                                                                  Viewer.Button1.PerformClick()
                                                                                  Assert.Throws(Of NotImplementedException)(AddressOf Viewer.Button4.PerformClick)
                                                                              End Sub)))
            Assert.IsType(Of NotSupportedException)(Stopped.InnerException)
            ' The check now reports 0 as the code in the page and says the two differ.
            Assert.Equal(Md5Match.Replace("เอกสาร : b6aae608c910ac08789fcbbcf58e7ca2", "เอกสาร : 0").Replace("ถูกต้องและตรงกัน", "มีความแตกต่างกัน"), Ui.Messages.Last())
            ' The first run's line stays, followed only by the preview's.
            Assert.Equal({"2", "4"}, IO.File.ReadAllLines(History).Select(Function(l) l.Split("|"c)(2)))
        End Using
    End Sub

    <Fact>
    Public Sub Form11DetailsAndTheirNotepadAreReadOnly()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("somsri", "somsri1234")
                       OnForm("Form12", Sub(f)
                                            Dim Notepad As Form12 = f
                                            ' Form12 opened from a details view shows the record's
                                            ' row with a trailing line break, read only, with
                                            ' Button4 disabled.
                                            Assert.Equal("01,00.00,01,08.30,M01,ปรับแต่ง,;" & vbNewLine, Notepad.TextBox1.Text)
                                            Assert.Equal({True, False}, {Notepad.TextBox1.ReadOnly, Notepad.Button4.Enabled})
                                        End Sub)
                       OnForm("Form11", Sub(f)
                                            Dim Review As Form11 = f
                                            ' In details mode Form11 hides its decision and send
                                            ' buttons and locks the note, and TextBox1 shows the
                                            ' energy.
                                            Assert.Equal({"มุมมอง: รายละเอียด", "1,523,400.125"}, {Review.Label19.Text, Review.TextBox1.Text})
                                            Assert.Equal({False, False, True}, {Review.Button1.Visible, Review.Button4.Visible, Review.TextBox4.ReadOnly})
                                            ' The Form12 action was registered before this link
                                            ' opens it.
                                            Handler(Review, "LinkLabel3_LinkClicked")
                                        End Sub)
                       Main.ListView2.Items(0).Selected = True
                       Main.Button24.PerformClick()
                       Main.Close()
                   End Sub)
        End Using
    End Sub

    ''' <summary>URL33's checks, as Form10 shows them: a number for PAGE01, and only the user's symbols.</summary>
    <Fact>
    Public Sub Form10ShowsTheServersRefusalOfANewReport()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("sppa", "sppa1234")
                       OnForm("Form10", Sub(f)
                                            Dim Entry As Form10 = f
                                            ' 1.2.3 is not a number and SPPB is not this user's
                                            ' producer; the server refuses each, and its ERROR:
                                            ' title becomes a message.
                                            FillPage01(Entry, "1.2.3")
                                            Entry.Button1.PerformClick()
                                            Entry.ComboBox1.Text = "SPPB" : Entry.TextBox1.Text = "5"
                                            Entry.Button1.PerformClick()
                                            ' A server lost after the form page: both pages report the timeout.
                                            Entry.ComboBox1.Text = "SPPA"
                                            ' Each LostAfter serves one page, so the PAGE03 send
                                            ' needs a fresh one; both sends report the timeout.
                                            ALVIVIA_PPAD_ServerURL = Server.LostAfter(URL33)
                                            Entry.Button1.PerformClick()
                                            Entry.TabControl1.SelectTab(1)
                                            Entry.ComboBox14.Text = "SPPA" : Entry.ComboBox13.Text = "2569-12" : Entry.TextBox9.Text = "06"
                                            ALVIVIA_PPAD_ServerURL = Server.LostAfter(URL33)
                                            Entry.Button6.PerformClick()
                                            ALVIVIA_PPAD_ServerURL = Server.Address
                                            ' The real address is restored before the assert, so a
                                            ' failed assert cannot leave later steps on the closed
                                            ' port.
                                            Assert.True(Entry.Visible)
                                        End Sub)
                       Main.Button27.PerformClick()
                       Main.Close()
                   End Sub)
            Assert.Equal({"ERROR: ปริมาณพลังงานไฟฟ้าต้องเป็นตัวเลข!", "ERROR: ไม่มีสิทธิรายงานของ SPPB!"}, Ui.Messages.Where(Function(m) m.StartsWith("ERROR")))
            Assert.Equal(2, Ui.Messages.Where(Function(m) m = "'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ").Count())
            ' None of the attempts added a report.
            Assert.Equal(3, Server.DataLines("reports.txt").Count(Function(l) l.StartsWith("SP")))
        End Using
    End Sub

    <Fact>
    Public Sub Form13RefusesAReportNotYetAccepted()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = Start("somsri", "somsri1234")
                       OnForm("Form13", Sub(f)
                                            ' Row 1 is still Waiting, so accepting is refused and
                                            ' Button1 keeps its accept text; no history line and
                                            ' no page folder are made.
                                            CType(f, Form13).Button1.PerformClick()
                                            Assert.Equal("ยอมรับ", CType(f, Form13).Button1.Text)
                                        End Sub)
                       Main.ListView2.Items(1).Selected = True
                       Main.Button26.PerformClick()
                       Main.Close()
                   End Sub)
            Assert.Equal("ERROR: เอกสารยังไม่ได้รับการยอมรับ (สถานะ Waiting)!", Ui.Messages.Last())
            Assert.False(IO.File.Exists(Folder_DAT_History & "\History.txt"))
            Assert.False(IO.Directory.Exists(IO.Path.Combine(Server.Data, "files" & URL39)))
        End Using
    End Sub

    ''' <summary>Posts a server form page with a token of the user's own, as the forms do.</summary>
    Private Shared Function Post(ByVal Path As String, ByVal ParamArray IdValue() As String) As String
        Using Client As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            Dim Url As String = HTTP_Prefix & ALVIVIA_PPAD_ServerURL & Path
            Dim Fields As New Specialized.NameValueCollection
            ' Each page carries FormID and ControlledCode inputs; the answer to ControlledCode
            ' uses the current RandomToken, so a caller sets the token first.
            For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(Client.DownloadString(Url), "id=""(FormID|ControlledCode)""[^>]*value=""([^""]*)""")
                Fields(m.Groups(1).Value) = m.Groups(2).Value
            Next
            Fields("ApprovedCode") = ApprovedCode(Fields("ControlledCode"))
            ' IdValue alternates field names and values, and each pair is added to the posted
            ' fields.
            For j As Integer = 0 To IdValue.Length - 2 Step 2
                Fields(IdValue(j)) = IdValue(j + 1)
            Next
            Return Text.RegularExpressions.Regex.Match(Text.Encoding.UTF8.GetString(Client.UploadValues(Url, Fields)), "<title>(.*?)</title>").Groups(1).Value
        End Using
    End Function

    ''' <summary>
    ''' URL35's and URL38's rules that Form11 and Form13 rest on but do not reach: who may decide
    ''' or edit what, and which reports a user may touch. Nothing stored changes.
    ''' </summary>
    <Fact>
    Public Sub ServerRefusesEditsAndPagesOutsideTheReviewRules()
        Using Server As New StandIn()
            Dim Before As String() = Server.DataLines("reports.txt")
            Dim LogIn = Sub(User As String, Hash As String)
                            ' The token is cleared before asking for a new one, and the reply's
                            ' title from its ninth character on becomes the user's token.
                            RandomToken = ""
                            RandomToken = Mid(Post(URL44), 9)
                            ' The login posts the user and the hashed password along with that
                            ' token.
                            Post(URL30, "UserName", User, "Password", Hash)
                        End Sub
            Dim Edit = Function(Symbol As String, DocNumber As String, OldStatus As String, NewStatus As String) Post(URL35,
                           "SPPSymbol", Symbol, "DOCNumber", DocNumber, "DOCStatus_OLD", OldStatus, "DOCStatus_NEW", NewStatus, "Value1", "1", "RealName", "x")
            LogIn("sppa", "e79f03bf4c4d7d2109368e123577cf88")
            ' A producer may not open another producer's page, set a review status, edit a report
            ' that is no longer Waiting, or edit another producer's report; the expected messages
            ' follow this order.
            Dim Refusals As New List(Of String) From {Post(URL38, "SPPSymbol", "SPPB", "DOCNumber", "WC000003-P1"), Edit("SPPA", "WC000002", "Waiting", "Accept"),
                                                      Edit("SPPA", "WC000001", "Accept", "Waiting"), Edit("SPPB", "WC000003", "Waiting", "Waiting")}
            LogIn("somsri", "a419c7cd89bf7ccc15e8c839ee2037fc")
            ' A reviewer must choose a decision, may not review an Accept report again and may not
            ' name an unknown status.
            Refusals.AddRange({Edit("SPPA", "WC000002", "Waiting", "Waiting"), Edit("SPPA", "WC000001", "Accept", "Reject"), Edit("SPPA", "WC000002", "Waiting", "Done")})
            ' Clearing the shared token keeps it from reaching the next tests.
            RandomToken = ""
            Assert.Equal({"ไม่มีสิทธิเปิดเอกสารของ SPPB", "ผู้ผลิตไม่สามารถกำหนดผลการตรวจสอบได้", "แก้ไขได้เฉพาะเอกสารสถานะ Waiting", "ไม่มีสิทธิแก้ไขเอกสารของ SPPB",
                          "ผู้ตรวจสอบต้องเลือก Accept, Reject หรือ Pending", "เอกสารสถานะ Accept ไม่สามารถตรวจสอบซ้ำได้", "DOCStatus_NEW ไม่ถูกต้อง: Done"}.Select(Function(m) "ERROR: " & m & "!"), Refusals)
            ' Every refusal left reports.txt exactly as it was.
            Assert.Equal(Before, Server.DataLines("reports.txt"))
        End Using
    End Sub
End Class
