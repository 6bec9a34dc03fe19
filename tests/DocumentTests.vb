Imports System.Text.RegularExpressions
Imports EIM
Imports EIM.Module1

''' <summary>
''' The document jobs as Form1 joins them, against the server and browser-engine stand-ins:
''' Form5 (details, cheque check, acknowledgement, attachments, notes), Form8 (editing), Form7
''' (checked tax number) and Form6 (payment calculation); then the rules they rest on.
''' </summary>
<Collection("UI")>
Public Class DocumentTests
    ''' <summary>
    ''' The tests reach non-public instance members by reflection so they can call a control's
    ''' protected event hooks directly, the way a user's action would.
    ''' </summary>
    Private Const Flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
    ''' <summary>
    ''' These are the two back colours a stage label takes here: yellow for a stage reached and
    ''' silver for one not reached. For example, stage 4/5 gives four yellow labels and one silver.
    ''' </summary>
    Private Shared ReadOnly Y As Color = Color.Yellow, S As Color = Color.Silver

    ''' <summary>A user's double-click on a row of the list.</summary>
    Private Shared Sub DoubleClick(ByVal List As ListView)
        ' Calling Control.OnDoubleClick on the list raises its DoubleClick event. Callers select
        ' or focus the row they mean before calling, because the handler acts on that row.
        GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(List, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Double-clicks Form1's row; Body gets the Form5 it opens once the cheque check and the
    ''' disclaimers have loaded. A timer waits for them, so Form5's own loads are never held up.
    ''' </summary>
    Private Shared Sub OpenForm5(ByVal Main As Form1, ByVal Row As Integer, ByVal Body As Action(Of Form5))
        ' The handler is registered before the double-click below, so it is already waiting when
        ' Form5 is shown.
        Ui.OnForm("Form5", Sub(f)
                               Dim Details As Form5 = f
                               ' A 100 ms timer polls instead of blocking inside the callback,
                               ' which leaves the message loop free for Form5's browser loads.
                               Dim Tick As New Timer With {.Interval = 100}
                               AddHandler Tick.Tick, Sub()
                                                         ' The page counts as ready only when WebBrowser3 is
                                                         ' at the URL23_DX path and has finished loading. Url
                                                         ' is checked for Nothing first because the browser
                                                         ' has no address before its first navigation. Until
                                                         ' the page is ready, each tick does nothing.
                                                         If Details.WebBrowser3.Url IsNot Nothing AndAlso Details.WebBrowser3.Url.AbsolutePath = URL23_DX AndAlso Details.WebBrowser3.ReadyState = WebBrowserReadyState.Complete Then
                                                             ' The timer is disposed before Body runs, so it
                                                             ' cannot fire again while Body is closing the form.
                                                             Tick.Dispose()
                                                             Body(Details)
                                                         End If
                                                     End Sub
                               Tick.Start()
                           End Sub)
        ' Selecting the row first is what tells the double-click which document to open.
        Main.ListView1.Items(Row).Selected = True
        DoubleClick(Main.ListView1)
    End Sub

    ''' <summary>The stage labels [1] to [5] of Form5.</summary>
    Private Shared Function Stages(ByVal f As Form5) As Color()
        ' The order follows the stage numbers [1] to [5], so Label16 comes fourth, between Label4
        ' and Label5. The assertions compare all five colours in this order.
        Return {f.Label2.BackColor, f.Label3.BackColor, f.Label4.BackColor, f.Label16.BackColor, f.Label5.BackColor}
    End Function

    ''' <summary>The server's stored record of a document (online code), field n at n - 2.</summary>
    Private Shared Function Record(ByVal Server As StandIn, ByVal OnlineCode As String) As String()
        ' Each data line is split on '^', and the first line whose index 16 equals the online code
        ' is returned. Lines with 16 or fewer fields are skipped rather than indexed out of range.
        ' Because field n is at n - 2, index 19 is field 21. First throws when nothing matches,
        ' which fails the test.
        Return Server.DataLines("documents.txt").Select(Function(l) l.Split("^"c)).First(Function(r) r.Length > 16 AndAlso r(16) = OnlineCode)
    End Function

    ''' <summary>Answers the unnamed dialogs: an InputBox gets Typed (or the number its prompt shows), a file dialog gets Path.</summary>
    Private Shared Sub AnswerDialogs(ByVal Typed As String, Optional ByVal Path As String = "")
        ' An empty form name catches the unnamed dialogs. The file dialog is told apart from the
        ' InputBox by its type name.
        Ui.OnForm("", Sub(b)
                          If b.GetType().Name = "DialogForm" Then
                              ' The editable combo box, meaning any style other than DropDownList,
                              ' is the file-name box, so the file-type list is left as it is.
                              b.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = Path
                          Else
                              Dim Prompt As String = b.Controls.OfType(Of Label)().First().Text
                              ' When Typed is empty, the answer is the last four characters of the
                              ' first label. A prompt ending in "... 4821", for example, is
                              ' answered with "4821".
                              b.Controls.OfType(Of TextBox)().First().Text = If(Typed = "", Prompt.Substring(Prompt.Length - 4), Typed)
                          End If
                          ' Clicking AcceptButton confirms the dialog the way Enter would, so the
                          ' code waiting on it carries on.
                          b.AcceptButton.PerformClick()
                      End Sub)
    End Sub

    ''' <summary>
    ''' Producer sppa opens row 0, and the test reads Form5's verdict, payment check and stages,
    ''' then closes it. Closing writes the acknowledgement to the server and marks the row and
    ''' Button21 pink until Button21 is pressed.
    ''' </summary>
    <Fact>
    Public Sub Form5ShowsTheVerdictChecksThePaymentAndAcknowledgesOnClose()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       ' Column 1 holds each row's period. This producer sees exactly two
                       ' documents, in this order.
                       Assert.Equal({"2569-11", "2569-12"}, Main.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text))
                       Dim Seen As Object() = Nothing
                       OpenForm5(Main, 0, Sub(f)
                                              ' Seen is filled inside the callback because Body
                                              ' runs later, from the timer. The values are read
                                              ' before Close, since closing is what triggers the
                                              ' acknowledgement.
                                              Seen = {f.Text, f.TextBox5.Text, f.TextBox2.Text, f.ListView1.Items(18).SubItems(1).Text, Stages(f)}
                                              f.Close()
                                          End Sub)
                       ' Item 18 of Form5's list shows the stage. Only the first four entries are
                       ' compared here, because the fifth is an array of colours.
                       Assert.Equal({"รายละเอียด #1", "OK", "ข้อมูลครบถ้วนถูกต้อง", "5/5"}, Seen.Take(4))
                       Assert.Equal({Y, Y, Y, Y, Y}, Seen(4))

                       ' OL691100001 is the online code of row 0.
                       Dim Stored As String() = Record(Server, "OL691100001")
                       Assert.Equal("5/5", Stored(19))
                       ' Index 23 holds the acknowledgement time and the user, as "dd/MM/yyyy
                       ' HH:mm:ss by sppa".
                       Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d by sppa$", Stored(23))
                       ' Index 26 still holds "-", because no attachment name has been stored; the
                       ' upload test later finds the name there.
                       Assert.Equal("-", Stored(26))
                       ' Right after the close, column 13 of the row shows today's date in
                       ' dd/MM/yy form.
                       Assert.Equal(Format(Now, "dd/MM/yy"), Main.ListView1.Items(0).SubItems(13).Text)
                       Assert.Equal({Color.LightPink, Color.LightPink}, {Main.ListView1.Items(0).BackColor, Main.Button21.BackColor})
                       ' Only the acknowledged row turns pink; row 1 is left as it was.
                       Assert.NotEqual(Color.LightPink, Main.ListView1.Items(1).BackColor)

                       ' After Button21 is pressed, column 10 shows the stage Form5 showed, the
                       ' date stays, and both pink marks are cleared.
                       Main.Button21.PerformClick()
                       Assert.Equal("5/5", Main.ListView1.Items(0).SubItems(10).Text)
                       Assert.Equal(Format(Now, "dd/MM/yy"), Main.ListView1.Items(0).SubItems(13).Text)
                       Assert.NotEqual(Color.LightPink, Main.ListView1.Items(0).BackColor)
                       Assert.Equal(SystemColors.Control, Main.Button21.BackColor)
                       Main.Close()
                   End Sub)
            ' The last message is the server's reply to the acknowledgement write, and it reports
            ' three items edited.
            Assert.Equal("FINISH: แก้ไขเอกสาร OL691100001 เรียบร้อย 3 รายการ", Ui.Messages.Last())
        End Using
    End Sub

    ''' <summary>
    ''' Uploads a small PDF with Form5's Button35, then opens the new list item with a double-click,
    ''' which leads to Form6. The test checks the stored name, the link Form6 lists, and that
    ''' downloading the link returns the uploaded bytes.
    ''' </summary>
    <Fact>
    Public Sub Form5UploadsAnAttachmentAndShowsItThroughForm6()
        Using Server As New StandIn()
            ' The file is created in the server's folder so the dialog can be answered with its
            ' full path.
            Dim Upload As String = IO.Path.Combine(Server.Folder, "หนังสือนำส่ง.pdf")
            ' The text is 12 ASCII characters, so it is 12 bytes, which is the size the messages
            ' and the listing report.
            IO.File.WriteAllText(Upload, "%PDF-1.4 EIM")
            Dim Name As String = "", Listed As String = ""
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       ' This answers the file dialog that Button35 opens with the full path of
                       ' Upload.
                       AnswerDialogs("", Upload)
                       ' Form6 is expected to open from the double-click on the attachment row.
                       ' Its page text is captured before the form is closed.
                       Ui.OnForm("Form6", Sub(f)
                                              Listed = CType(f, Form6).WebBrowser1.DocumentText
                                              f.Close()
                                          End Sub)
                       OpenForm5(Main, 0, Sub(f)
                                              f.Button35.PerformClick()
                                              ' After the upload, item 15 of Form5's list shows
                                              ' the name under which the file was stored.
                                              Name = f.ListView1.Items(15).SubItems(1).Text
                                              ' Here focus, not selection, marks item 15 as the
                                              ' row the double-click acts on.
                                              f.ListView1.Items(15).Focused = True
                                              DoubleClick(f.ListView1)
                                              ' Waits up to 50 × 100 ms, about five seconds,
                                              ' pumping messages so Form6 can load and the handler
                                              ' above can set Listed.
                                              For i As Integer = 1 To 50
                                                  If Listed <> "" Then Exit For
                                                  Ui.Pump(100)
                                              Next
                                              f.Close()
                                          End Sub)
                       Main.Close()
                   End Sub)
            ' The stored name is the producer symbol, 14 digits, 4 digits and ".pdf"; the uploaded
            ' file's own name is not kept.
            Assert.Matches("^SPPA_\d{14}_\d{4}\.pdf$", Name)
            Assert.Contains("FINISH: นำเข้าสิ่งแนบ สำเร็จ ชื่อไฟล์ ที่ จัดเก็บ คือ " & Name & " (12 ไบต์)", Ui.Messages)
            Assert.Contains(Name & vbCrLf & vbCrLf & "ต้องการเปิดเอกสารหรือไม่?", Ui.Messages)
            Assert.Contains(">" & Name & "</a> (12 ไบต์)", Listed)
            ' The first href in Form6's page is the attachment link. It is a relative path made of
            ' URL27, the period, the producer and the name.
            Dim Link As String = Regex.Match(Listed, "href=""([^""]*)""").Groups(1).Value
            Assert.Equal(URL27 & "/2569-11/SPPA/" & Name, Link)
            Using Client As New Net.WebClient
                ' Adding the server address in front of the link must return exactly the bytes
                ' that were uploaded.
                Assert.Equal(IO.File.ReadAllBytes(Upload), Client.DownloadData(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & Link))
            End Using
            ' Index 26 of the record, "-" before the upload, now holds the stored name.
            Assert.Equal(Name, Record(Server, "OL691100001")(26))
        End Using
    End Sub

    ''' <summary>
    ''' Checks the disclaimers the server lists and the control code Form5 shows. It does this for a
    ''' document with an amount and for one whose amount and stage are "-".
    ''' </summary>
    <Fact>
    Public Sub Form5ShowsTheServersDisclaimersAndTheControlCode()
        Using Server As New StandIn()
            ' The disclaimers file is replaced with two lines. Form5 shows them as one message,
            ' each line ending in CRLF.
            IO.File.WriteAllLines(IO.Path.Combine(Server.Data, "disclaimers.txt"), {"[1] ยอดตามใบแจ้งหนี้", "[2] หักภาษี ณ ที่จ่าย"})
            ' The second document's amount and stage are the empty marker "-".
            Dim Documents As String = IO.Path.Combine(Server.Data, "documents.txt")
            ' The '^' characters on both sides limit each replacement to whole fields.
            IO.File.WriteAllText(Documents, IO.File.ReadAllText(Documents).Replace("^1310000.00 บาท^", "^-^").Replace("^2/5^", "^-^"))
            Dim Empty As Color() = Nothing
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       OpenForm5(Main, 0, Sub(f)
                                              ' OnLinkClicked is raised for LinkLabel1's first
                                              ' link, which makes Form5 show the disclaimers as a
                                              ' message.
                                              GetType(LinkLabel).GetMethod("OnLinkClicked", Flags).Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
                                              ' Button1 shows the control code as the next
                                              ' message.
                                              f.Button1.PerformClick()
                                              f.Close()
                                          End Sub)
                       ' This handler is for row 1 and does not wait for the browser, so the
                       ' colours are read as soon as the form is shown. The stage "-" leaves all
                       ' five labels silver.
                       Ui.OnForm("Form5", Sub(f)
                                              Empty = Stages(f)
                                              CType(f, Form5).Button1.PerformClick()
                                              f.Close()
                                          End Sub)
                       Main.ListView1.Items(1).Selected = True
                       DoubleClick(Main.ListView1)
                       Main.Close()
                   End Sub)
            Dim Hash As String, Hash2 As String
            Using Md5 = Security.Cryptography.MD5.Create()
                ' Each hash byte is written as two lowercase hex digits, 32 characters in all. The
                ' second string has "-" where the first has the amount, which follows from the
                ' edited record.
                Hash = String.Concat(Md5.ComputeHash(Text.Encoding.UTF8.GetBytes("[2569-11][SPPA][INV6911-001[0105551000451]][05/11/2569][1250000][OL691100001]")).Select(Function(b) b.ToString("x2")))
                Hash2 = String.Concat(Md5.ComputeHash(Text.Encoding.UTF8.GetBytes("[2569-12][SPPA][INV6912-004[0105551000451]][07/12/2569][-][OL691200002]")).Select(Function(b) b.ToString("x2")))
            End Using
            ' Skip(1) passes over the message that comes before the tested jobs. After it come the
            ' disclaimers and then the code, in that order.
            Assert.Equal({"[1] ยอดตามใบแจ้งหนี้" & vbCrLf & "[2] หักภาษี ณ ที่จ่าย" & vbCrLf, "รหัสจากฐานข้อมูล : " & Hash}, Ui.Messages.Skip(1).Take(2))
            Assert.Equal({S, S, S, S, S}, Empty)
            Assert.Contains("รหัสจากฐานข้อมูล : " & Hash2, Ui.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' As admin, the test saves row 1 in Form8 four times. The first save is refused for a
    ''' non-numeric checked amount. The second runs against a server lost after the form page. The
    ''' third goes through.
    ''' </summary>
    <Fact>
    Public Sub Form8SavesAnEditAndRefusesANonNumericCheckedAmount()
        Using Server As New StandIn()
            Dim Before As String() = Nothing, Title As String = ""
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("admin", "admin1234")
                       ' The administrator's list has all four documents, not just one producer's.
                       Assert.Equal(4, Main.ListView1.Items.Count)
                       ' Every InputBox is answered "YES", so the confirmations asked during the
                       ' saves go ahead.
                       AnswerDialogs("YES")
                       Ui.OnForm("Form8", Sub(f)
                                              Dim Editing As Form8 = f
                                              Title = Editing.Text
                                              ' This first press comes before any field is typed
                                              ' and is refused with the non-numeric amount
                                              ' message. Before, read straight after it, still
                                              ' equals the shipped data.
                                              Editing.Button1.PerformClick()
                                              Before = Server.DataLines("documents.txt")
                                              Editing.TextBox20.Text = "3/5"
                                              ' "1305000.5" is stored as "1,305,000.50", with
                                              ' thousands separators and two decimals.
                                              Editing.TextBox21.Text = "1305000.5"
                                              Editing.TextBox22.Text = "[ถูกต้อง] ผลตรวจสอบ:ตรวจแล้ว"
                                              ' A server lost after the form page: the timeout is reported.
                                              ALVIVIA_PPAD_ServerURL = Server.LostAfter(URL24)
                                              Editing.Button1.PerformClick()
                                              ' The address is restored before the last press so
                                              ' that save reaches the server.
                                              ALVIVIA_PPAD_ServerURL = Server.Address
                                              Editing.Button1.PerformClick()
                                          End Sub)
                       Main.ListView1.Items(1).Selected = True
                       ' Button22 opens Form8 for the selected row 1. Afterwards that row and
                       ' Button21 turn pink, just as after an acknowledgement.
                       Main.Button22.PerformClick()
                       Assert.Equal({Color.LightPink, Color.LightPink}, {Main.ListView1.Items(1).BackColor, Main.Button21.BackColor})
                       Assert.NotEqual(Color.LightPink, Main.ListView1.Items(0).BackColor)
                       Main.Close()
                   End Sub)
            Assert.Equal("แก้ไขข้อมูล #2", Title)
            ' The shipped data lives under StandIn.Top in stubs/server/data. Before matching it
            ' proves the refused save wrote nothing.
            Assert.Equal(IO.File.ReadAllLines(IO.Path.Combine(StandIn.Top, "stubs", "server", "data", "documents.txt")), Before)
            ' After the earlier message come the refusal, then a confirmation and the timeout
            ' report for the lost server, then a confirmation and the server's report of eight
            ' items edited.
            Assert.Equal({"'จำนวนเงินที่ตรวจได้' ต้องเป็นตัวเลข", "คุณแน่ใจหรือไม่?", "'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ",
                          "คุณแน่ใจหรือไม่?", "FINISH: แก้ไขเอกสาร OL691200002 เรียบร้อย 8 รายการ"}, Ui.Messages.Skip(1))
            ' Indices 19 to 21 hold the values typed into TextBox20 to TextBox22, with the amount
            ' reformatted.
            Assert.Equal({"3/5", "1,305,000.50", "[ถูกต้อง] ผลตรวจสอบ:ตรวจแล้ว"}, Record(Server, "OL691200002").Skip(19).Take(3))
        End Using
    End Sub

    ''' <summary>
    ''' Checks a tax invoice number in Form7 from TabPage2 and accepts it, so
    ''' ModifiedTxInvNumber_Previous keeps it. Form7's Button17 then recalls it, and a close without
    ''' accepting changes nothing.
    ''' </summary>
    <Fact>
    Public Sub Form7KeepsTheAcceptedTaxNumberForItsRecall()
        ' These Module1 fields are shared between tests. They are saved here and restored in
        ' Finally, so later tests see the same starting values.
        Dim Saved As Object() = {ModifiedApplication, ModifiedTxInvNumber, ModifiedInvoiceDate, ModifiedTxInvNumber_Previous}
        Try
            Using Server As New StandIn()
                Ui.Run(Sub()
                           Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                           Main.TabControl1.SelectedTab = Main.TabPage2
                           ' Picking the first entries of ComboBox14 and ComboBox15 fills
                           ' TextBox50.
                           Main.ComboBox14.SelectedIndex = 0
                           Main.ComboBox15.SelectedIndex = 0
                           Assert.Equal("SPPA บริษัท สยามเพาเวอร์ จำกัด 310045 : SPP Non firm", Main.TextBox50.Text)
                           Ui.OnForm("Form7", Sub(f)
                                                  Dim Checking As Form7 = f
                                                  Checking.TextBox52.Text = "INV6912-004"
                                                  ' RadioButton2 is chosen before Button7 is pressed.
                                                  ' Once Button23 returns, the number is remembered
                                                  ' and TextBox55 shows the notice about the signed
                                                  ' attachment.
                                                  Checking.RadioButton2.Checked = True
                                                  Checking.Button7.PerformClick()
                                              End Sub)
                           Main.Button23.PerformClick()
                           Assert.Equal("INV6912-004", ModifiedTxInvNumber_Previous)
                           Assert.Equal("สิ่งแนบ 'รายงานปริมาณพลังงานไฟฟ้าที่ซื้อขายจริงสุทธิฯ (PAGE01)' เป็นเอกสารที่ลงนามแบบอิเล็กทรอนิกส์", Main.TextBox55.Text)

                           ' Recalled, then closed without either button: nothing is taken.
                           Dim Recalled As String = ""
                           Ui.OnForm("Form7", Sub(f)
                                                  ' Button17 puts the remembered number back into
                                                  ' TextBox52, which is read before the form closes.
                                                  CType(f, Form7).Button17.PerformClick()
                                                  Recalled = CType(f, Form7).TextBox52.Text
                                                  f.Close()
                                              End Sub)
                           Main.Button23.PerformClick()
                           Assert.Equal("INV6912-004", Recalled)
                           ' Closing without pressing either button leaves ModifiedApplication
                           ' false and keeps the earlier number. ModifiedInvoiceDate follows
                           ' DateTimePicker1 in dd/MM/yyyy form.
                           Assert.False(ModifiedApplication)
                           Assert.Equal("INV6912-004", ModifiedTxInvNumber_Previous)
                           Assert.Equal(Format(Main.DateTimePicker1.Value, "dd/MM/yyyy"), ModifiedInvoiceDate)
                           Main.Close()
                       End Sub)
            End Using
        Finally
            ' Finally runs even when an assertion fails, so the shared fields are always restored.
            ModifiedApplication = Saved(0) : ModifiedTxInvNumber = Saved(1) : ModifiedInvoiceDate = Saved(2) : ModifiedTxInvNumber_Previous = Saved(3)
        End Try
    End Sub

    ''' <summary>
    ''' For the first period chosen, Form6's acceptance is refused for lack of an energy report, and
    ''' the main form stays empty and editable. For the second, a non-numeric page value is refused
    ''' first. The calculated payment is then accepted into the main form, which locks the field.
    ''' </summary>
    <Fact>
    Public Sub Form6AcceptsTheCalculatedPaymentAndRefusesWithoutEnergyReport()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       Main.TabControl1.SelectedTab = Main.TabPage2
                       Main.ComboBox15.SelectedIndex = 0
                       Main.ComboBox18.SelectedIndex = 0
                       ' For this period the acceptance is refused, so TextBox54 stays empty and
                       ' Button49 stays enabled.
                       Main.ComboBox16.SelectedItem = "2569-12"
                       Ui.OnForm("Form6", Sub(f)
                                              CType(f, Form6).Button1.PerformClick()
                                              f.Close()
                                          End Sub)
                       Main.Button49.PerformClick()
                       Assert.Equal("", Main.TextBox54.Text)
                       Assert.True(Main.Button49.Enabled)

                       Main.ComboBox16.SelectedItem = "2569-11"
                       Ui.OnForm("Form6", Sub(f)
                                              ' A value typed over in the page is no number: the error is shown and the window stays.
                                              Dim Page As HtmlDocument = CType(f, Form6).WebBrowser1.Document
                                              ' The page's value is kept so it can be put back
                                              ' after the refusal.
                                              Dim Energy As String = Page.GetElementById("CalEnergy_PK").GetAttribute("value")
                                              Page.GetElementById("CalEnergy_PK").SetAttribute("value", "ไม่ทราบ")
                                              CType(f, Form6).Button1.PerformClick()
                                              ' The refused acceptance leaves the window open.
                                              Assert.True(f.Visible)
                                              Page.GetElementById("CalEnergy_PK").SetAttribute("value", Energy)
                                              CType(f, Form6).Button1.PerformClick()
                                          End Sub)
                       Main.Button49.PerformClick()
                       ' TargetURL is the address Form6 was given: the server address, URL25, then
                       ' "|CALCULATIONS=" with the period, the producer and two bracketed values.
                       Assert.Equal(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL25 & "|CALCULATIONS=2569-11/SPPA[ไฟฟ้า][SPP Non firm]", TargetURL)
                       ' The payment, the energy total, the unit and the VAT rate reach the main
                       ' form. 5070484.98 is the electricity payment traced in the server test
                       ' below.
                       Assert.Equal({"5070484.98", "1523400.125", "บาท", "7"}, {Main.TextBox54.Text, Main.TextBox70.Text, Main.ComboBox30.Text, Main.ComboBox17.Text})
                       ' This is the first electricity calculation of the period, so there is no
                       ' previous reference ("-").
                       Assert.Equal({"CAL-SPPA-2569-11-0001", "-"}, {Main.REF_CAL_LAST, Main.REF_CAL_PREV})
                       ' Once accepted, Button49 is disabled and TextBox54 is read-only, as the
                       ' confirmation message warns.
                       Assert.False(Main.Button49.Enabled)
                       Assert.True(Main.TextBox54.ReadOnly)
                       Main.Close()
                   End Sub)
            Dim Ask As String = "ระบบจะไม่ให้แก้ไขค่าในช่อง 'จำนวนเงินค่าสินค้า' อีกต่อไป, คุณแน่ใจหรือไม่?"
            ' The first attempt brings a confirmation and then the missing-report refusal. The
            ' second brings a confirmation, then message 4, which quotes the bad value, then a
            ' confirmation and the VAT question for the accepted attempt.
            Assert.Equal({Ask, "คุณยังไม่ได้แจ้งปริมาณพลังงานไฟฟ้าต่อ zenratix. ในระบบ ALVIVIA Web Confirm", Ask}, Ui.Messages.Skip(1).Take(3))
            Assert.Contains("ไม่ทราบ", Ui.Messages(4))
            Assert.Equal({Ask, "คุณต้องการกำหนดค่า %VAT เท่ากับ 7 หรือไม่?"}, Ui.Messages.Skip(5))
        End Using
    End Sub

    ' ---- the rules the jobs rest on

    <Fact>
    Public Sub ChequeStageFollowsTheServersAnswerAndAdministratorsAcknowledgeNothing()
        ' As admin, the test opens rows 2 and 1 and checks that the stage follows the server's
        ' payment data. After a cheque is recorded, Button30's recheck reaches stage 5, and
        ' closing writes no acknowledgement.
        Using Server As New StandIn()
            Dim Unpaid As Object() = Nothing, Paid As Object() = Nothing, NotChecked As Object() = Nothing
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("admin", "admin1234")
                       OpenForm5(Main, 2, Sub(f)
                                              ' Row 2 starts unpaid: TextBox5 shows the reduction
                                              ' on light yellow, and the stage is 4/5 with the
                                              ' fifth label silver.
                                              Unpaid = {f.TextBox5.Text, f.TextBox5.BackColor, f.ListView1.Items(18).SubItems(1).Text, Stages(f)}
                                              Dim Payments As String = IO.Path.Combine(Server.Data, "payments.txt")
                                              ' The pay date and cheque number are written into
                                              ' payments.txt while Form5 is open, so Button30's
                                              ' recheck sees them.
                                              IO.File.WriteAllText(Payments, IO.File.ReadAllText(Payments).Replace("22/11/2569|-|-", "22/11/2569|30/11/2569|CHQ0012400"))
                                              f.Button30.PerformClick()
                                              ' TextBox6 now reports the payment, starting with
                                              ' CRLF, and stage 5 turns all five labels yellow.
                                              Paid = {f.TextBox6.Text, f.ListView1.Items(18).SubItems(1).Text, Stages(f)}
                                              f.Close()
                                          End Sub)
                       ' No checked amount: the check is sent without the invoice and changes nothing.
                       OpenForm5(Main, 1, Sub(f)
                                              NotChecked = {f.TextBox5.Text, f.ListView1.Items(18).SubItems(1).Text, Stages(f)}
                                              f.Close()
                                          End Sub)
                       ' No row is pink, because the admin's closes acknowledged nothing.
                       Assert.All(Main.ListView1.Items.Cast(Of ListViewItem), Sub(r) Assert.NotEqual(Color.LightPink, r.BackColor))
                       Main.Close()
                   End Sub)
            Assert.Equal({"ต้องลดหนี้ 20,000.00 บาท (ไม่รวม VAT)", Color.LightYellow, "4/5"}, Unpaid.Take(3))
            Assert.Equal({Y, Y, Y, Y, S}, Unpaid(3))
            Assert.Equal({vbCrLf & "FINISH: จ่ายเงินแล้ว เมื่อ 30/11/2569 เลขที่เช็ค CHQ0012400", "5/5"}, Paid.Take(2))
            Assert.Equal({Y, Y, Y, Y, Y}, Paid(2))
            Assert.Equal({"", "2/5"}, NotChecked.Take(2))
            Assert.Equal({Y, Y, S, S, S}, NotChecked(2))
            ' The documents are unchanged, and the only message is the earlier one.
            Assert.Equal(IO.File.ReadAllLines(IO.Path.Combine(StandIn.Top, "stubs", "server", "data", "documents.txt")), Server.DataLines("documents.txt"))
            Assert.Single(Ui.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' When the record cannot be found as Form5 closes, the acknowledgement is refused and nothing
    ''' is marked.
    ''' </summary>
    <Fact>
    Public Sub RefusedAcknowledgementLeavesTheRowUnmarked()
        Using Server As New StandIn()
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       OpenForm5(Main, 0, Sub(f)
                                              Dim Documents As String = IO.Path.Combine(Server.Data, "documents.txt")
                                              ' The online code is renamed while Form5 is open, so
                                              ' the write on close finds no record and the server
                                              ' answers not found.
                                              IO.File.WriteAllText(Documents, IO.File.ReadAllText(Documents).Replace("OL691100001", "OL691100009"))
                                              f.Close()
                                          End Sub)
                       ' Column 13 keeps "-" and no pink appears, so the marks depend on the
                       ' server accepting the write.
                       Assert.Equal("-", Main.ListView1.Items(0).SubItems(13).Text)
                       Assert.NotEqual(Color.LightPink, Main.ListView1.Items(0).BackColor)
                       Assert.NotEqual(Color.LightPink, Main.Button21.BackColor)
                       Main.Close()
                   End Sub)
            Assert.Equal("ERROR: ไม่พบเอกสารที่ต้องการแก้ไข!", Ui.Messages.Last())
            ' The renamed record keeps its stage 3/5, because nothing was written.
            Assert.Equal("3/5", Record(Server, "OL691100009")(19))
        End Using
    End Sub

    ''' <summary>Posts a server page as the logged-in user (RandomToken); returns the answer.</summary>
    Private Shared Function Post(ByVal Path As String, ByVal ParamArray IdValue() As String) As String
        ' Fetches the page first to read its FormID and ControlledCode inputs and adds
        ' ApprovedCode worked out from ControlledCode. It then adds the caller's pairs and posts
        ' everything back to the same URL.
        Using Client As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            Dim Url As String = HTTP_Prefix & ALVIVIA_PPAD_ServerURL & Path
            Dim Fields As New Specialized.NameValueCollection
            ' In each input tag, id must come before value, and the value runs up to the next
            ' double quote.
            For Each Input As Match In Regex.Matches(Client.DownloadString(Url), "id=""(FormID|ControlledCode)""[^>]*value=""([^""]*)""")
                Fields(Input.Groups(1).Value) = Input.Groups(2).Value
            Next
            Fields("ApprovedCode") = ApprovedCode(Fields("ControlledCode"))
            ' The strings are read as name then value. With an odd count the last one is dropped;
            ' five strings, for example, give i = 0 and 2 only.
            For i As Integer = 0 To IdValue.Length - 2 Step 2
                Fields(IdValue(i)) = IdValue(i + 1)
            Next
            ' UploadValues posts the fields form-encoded and returns bytes, which are decoded as
            ' UTF-8.
            Return Text.Encoding.UTF8.GetString(Client.UploadValues(Url, Fields))
        End Using
    End Function

    Private Shared Function Title(ByVal Page As String) As String
        ' The lazy match takes the first title, and since "." does not match a newline, the title
        ' must sit on one line. HtmlDecode turns entities back into text.
        Return Net.WebUtility.HtmlDecode(Regex.Match(Page, "<title>(.*?)</title>").Groups(1).Value)
    End Function

    ''' <summary>
    ''' Posts URL24 edits as producer sppa. The server refuses a forbidden item, mismatched lists,
    ''' an unknown type, another producer's document and a wrong amount, and accepts one
    ''' acknowledgement.
    ''' </summary>
    <Fact>
    Public Sub ServerLetsProducersWriteOnlyTheAcknowledgementOfTheirOwnDocuments()
        Using Server As New StandIn()
            Dim Titles As New List(Of String)
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       ' Edit sends the six fields that identify a document and the '^'-separated
                       ' item, type and text lists. The reply's title is the server's verdict.
                       Dim Edit = Sub(Document As String(), Items As String, Types As String, Texts As String)
                                      Titles.Add(Title(Post(URL24, "YearMonth", Document(0), "VendorSymbol", Document(1), "DocType", Document(2), "Product", Document(3),
                                                            "GrossAmount", Document(4), "OnlineCodeOrALVIVIAReceivedCode", Document(5), "EditingItem", Items, "EditingType", Types, "EditingText", Texts)))
                                  End Sub
                       Dim Own As String() = {"2569-11", "SPPA", "ใบแจ้งหนี้", "ไฟฟ้า", "1250000.00", "R-2569-0101"}
                       ' A producer may not edit item 17.
                       Edit(Own, "17", "R", "1,250,000.00")
                       ' Two items but one type and one text, so the counts differ.
                       Edit(Own, "16^20", "R^R", "5/5")
                       ' Type A is refused as unsupported.
                       Edit(Own, "16", "A", "5/5")
                       ' A document of producer SPPB is refused.
                       Edit({"2569-11", "SPPB", "ใบแจ้งหนี้", "กองทุน", "500000", "OL691100003"}, "20", "R", "รับทราบ")
                       ' An amount one cent off matches no document.
                       Edit({"2569-11", "SPPA", "ใบแจ้งหนี้", "ไฟฟ้า", "1250000.01", "OL691100001"}, "20", "R", "รับทราบ")
                       ' Item 20 of type R on the producer's own document is the only accepted
                       ' edit.
                       Edit(Own, "20", "R", "รับทราบ")
                       Main.Close()
                   End Sub)
            Assert.Equal({"ERROR: ไม่มีสิทธิแก้ไขรายการที่ 17!", "ERROR: จำนวน EditingItem, EditingType และ EditingText ไม่เท่ากัน!",
                          "ERROR: EditingType ไม่รองรับ: A!", "ERROR: ไม่มีสิทธิแก้ไขเอกสารของ SPPB!", "ERROR: ไม่พบเอกสารที่ต้องการแก้ไข!",
                          "FINISH: แก้ไขเอกสาร OL691100001 เรียบร้อย 1 รายการ"}, Titles)
            Dim Shipped As String() = IO.File.ReadAllLines(IO.Path.Combine(StandIn.Top, "stubs", "server", "data", "documents.txt"))
            ' In the second line, "-" in the field before "มีอยู่" and "sppa" becomes the
            ' acknowledgement text.
            Assert.Equal(Shipped(1).Replace("^-^มีอยู่^sppa^", "^รับทราบ^มีอยู่^sppa^"), Server.DataLines("documents.txt")(1))
            ' Every line from the third on stays as shipped.
            Assert.Equal(Shipped.Skip(2), Server.DataLines("documents.txt").Skip(2))
        End Using
    End Sub

    ''' <summary>
    ''' Posts URL25 calculations: two for the fund product, one for electricity, then one more for
    ''' electricity after the report is rejected. The test checks the values and how the references
    ''' chain.
    ''' </summary>
    <Fact>
    Public Sub ServerCalculatesPaymentFromTheEnergyReportAndChainsItsReferences()
        Using Server As New StandIn()
            Dim Pages As New List(Of String)
            Ui.Run(Sub()
                       Dim Main As Form1 = StartTests.StartForm1("sppa", "sppa1234")
                       ' "Reject" is not a target. It marks the energy report rejected before the
                       ' last electricity calculation.
                       For Each Target As String In {"2569-11/SPPA[กองทุน][SPP Non firm]", "2569-11/SPPA[กองทุน][SPP Non firm]", "2569-11/SPPA[ไฟฟ้า][SPP Non firm]", "Reject", "2569-11/SPPA[ไฟฟ้า][SPP Non firm]"}
                           If Target = "Reject" Then
                               Dim Reports As String = IO.Path.Combine(Server.Data, "reports.txt")
                               ' The timestamp followed by '^' picks out this one report.
                               IO.File.WriteAllText(Reports, IO.File.ReadAllText(Reports).Replace("2026-12-02T09:15:00^Accept", "2026-12-02T09:15:00^Reject"))
                           Else
                               Pages.Add(Post(URL25, "TargetURL", HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL25 & "|CALCULATIONS=" & Target))
                           End If
                       Next
                       Main.Close()
                   End Sub)
            ' Reads six input values in a fixed order; an id that is missing gives "".
            Dim Values = Function(Page As String) {"TotalEnergy_EWC", "CalEnergy_PK", "CalEnergy_OP", "Payment_Next", "REF_CAL_LAST", "REF_CAL_PREV"}.Select(Function(Id) Regex.Match(Page, "id=""" & Id & """[^>]*value=""([^""]*)""").Groups(1).Value).ToArray()
            ' Fund: energy x 0.0100 baht; electricity: 45 % peak x 4.2150, the rest x 2.6030; the previous reference is per product.
            Assert.Equal({"1523400.125", "685530.056", "837870.069", "15234.00", "CAL-SPPA-2569-11-0001", "-"}, Values(Pages(0)))
            ' The second fund calculation gets reference -0002, with -0001 as previous, and the
            ' payment is 1523400.125 × 0.0100 = 15234.00125, shown as 15234.00.
            Assert.Equal({"15234.00", "CAL-SPPA-2569-11-0002", "CAL-SPPA-2569-11-0001"}, Values(Pages(1)).Skip(3))
            ' For electricity, 685530.056 × 4.2150 ≈ 2,889,509.19 plus 837870.069 × 2.6030 ≈
            ' 2,180,975.79 gives 5,070,484.98. Its previous reference is "-" because the chain is
            ' kept per product.
            Assert.Equal({"5070484.98", "CAL-SPPA-2569-11-0003", "-"}, Values(Pages(2)).Skip(3))
            ' After the rejection, the total energy is "N/A", the calculated fields are empty and
            ' no reference is issued.
            Assert.Equal({"N/A", "", "", "", "", "-"}, Values(Pages(3)))
        End Using
    End Sub
End Class
