Imports EIM.Module1

''' <summary>The entry checks and list editing of the dialogs, run through their own handlers.</summary>
<Collection("UI")>
Public Class FormRulesTests
    ''' <summary>
    ''' Each read goes through the VB default-instance collection, so a form that has been disposed
    ''' comes back as a new instance the next time it is read, which later steps rely on after a
    ''' dialog closes.
    ''' </summary>
    Private Shared ReadOnly Property Forms As EIM.My.MyProject.MyForms
        Get
            Return EIM.My.MyProject.Forms
        End Get
    End Property

    <Fact>
    Public Sub CheckErrorInputCodes()
        Ui.Run(Sub()
            ' Text, DetectEmpty, Form8 code, Oracle code.
            For Each c In {("a b-1.2", True, 0, 0), ("", True, 1, 1), ("", False, 0, 0), ("'" & vbTab & "\", True, 2, 2),
                           ("a'\|", True, 3, 3), ("""|^", True, 4, 4), ("^'", False, 5, 5), ("it's ""x""", True, 0, 6), ("""x""", False, 0, 7)}
                ' Both checks give the same code for the first seven cases, but only the Oracle
                ' check gives 6 for text holding both quote marks and 7 for double quotes when
                ' empty text is not checked. Empty text gives 1 only when DetectEmpty is True and
                ' 0 otherwise.
                Assert.Equal(c.Item3, Forms.Form8.CheckErrorInput(c.Item1, c.Item2))
                Assert.Equal(c.Item4, Forms.Form1.CheckErrorInputOracle(c.Item1, c.Item2))
            Next
        End Sub)
    End Sub

    ''' <summary>
    ''' Page decides which rules Form12 applies: the PAGE01 and PAGE03 cases expect different
    ''' field-5 and field-6 values.
    ''' </summary>
    Private Shared Sub WithForm12(ByVal Page As String, ByVal Body As Action)
        ' All seven shared globals are saved, including the two that the body sets itself, so the
        ' Finally block can put back every one even if an assertion throws.
        Dim Saved As String() = {idoc_public, mode_public, page_public, work_public, task_public, user_public, text_public}
        Try
            mode_public = "" : task_public = "Waiting" : user_public = "SPPX" : page_public = Page : work_public = "2567-02"
            Ui.Run(Body)
        Finally
            idoc_public = Saved(0) : mode_public = Saved(1) : page_public = Saved(2) : work_public = Saved(3)
            task_public = Saved(4) : user_public = Saved(5) : text_public = Saved(6)
        End Try
    End Sub

    <Fact>
    Public Sub Form12AcceptsEntriesAndReturnsThem()
        WithForm12("PAGE01", Sub()
            idoc_public = "01,08.00,01,09.15,Main,ปรับแต่ง,;29,23.45,29,24.00,Back,อื่นๆ,;"
            Dim f = Forms.Form12
            f.Show()
            ' The dialog loads idoc_public with a line break after each ';', one entry per line.
            Assert.Equal(idoc_public.Replace(";", ";" & vbNewLine), f.TextBox1.Text)
            ' The added line ends in ";;", and the expected result at 45 holds a single ';', so
            ' the blank entry after it is dropped when the entries are joined again.
            f.TextBox1.Text &= "01,23:45,02,00:00,UMMs,อื่นๆ,;;"
            f.Button4.PerformClick()
            ' On acceptance the entries are written to text_public and the form disposes itself,
            ' so the next read of Forms.Form12 makes a new instance.
            Assert.Equal(idoc_public & "01,23:45,02,00:00,UMMs,อื่นๆ,;", text_public)
            Assert.True(f.IsDisposed)

            ' In this mode the new instance shows read-only text with the accept button disabled,
            ' and text_public reads empty once it is open.
            mode_public = "รายละเอียด"
            Forms.Form12.Show()
            Assert.False(Forms.Form12.Button4.Enabled)
            Assert.True(Forms.Form12.TextBox1.ReadOnly)
            Assert.Equal("", text_public)
        End Sub)
        ' No message box was raised on the happy path.
        Assert.Empty(Ui.Messages)
    End Sub

    <Fact>
    Public Sub Form12RefusesBadEntriesWithTheirMessage()
        ' Each case pairs a valid first line with one faulty line; the expected text is the
        ' message suffix after the common prefix added at 74. The last case lacks the closing ",;"
        ' field, so it fails on shape before any field is checked.
        For Each c In {("PAGE01", "01,08.10,01,09.15,Main,ปรับแต่ง,;", "ข้อมูล #2 ไม่ถูกต้อง"),
                       ("PAGE01", "01,08.00,30,09.15,Main,ปรับแต่ง,;", "ข้อมูล #3 ไม่ถูกต้อง"),
                       ("PAGE01", "02,08.00,01,09.15,Main,ปรับแต่ง,;", "ข้อมูล #1 - #4 ไม่ถูกต้อง"),
                       ("PAGE01", "01,08.00,01,09.15,Main,ผิดปกติ,;", "ข้อมูล #6 ไม่ถูกต้อง"),
                       ("PAGE03", "01,08.00,01,09.15,,DDTT,;", "ข้อมูล #5 ไม่ถูกต้อง"),
                       ("PAGE03", "01,08.00,01,09.15,M,DDTT;", "รูปแบบไม่ถูกต้อง")}
            WithForm12(c.Item1, Sub()
                idoc_public = ""
                Dim f = Forms.Form12
                f.Show()
                ' The leading valid line differs per page because PAGE03 expects different values
                ' in fields 5 and 6 from PAGE01.
                f.TextBox1.Text = If(c.Item1 = "PAGE01", "01,00.00,01,01.00,Main,อื่นๆ,;", "01,00.00,01,01.00,M,DTDT,;") & vbNewLine & c.Item2
                f.Button4.PerformClick()
                Assert.Equal("", text_public)
                ' A refused entry leaves text_public empty and keeps the dialog open for
                ' correction.
                Assert.True(f.Visible)
            End Sub)
            ' Exactly one message per case proves that checking stops at the first fault.
            Assert.Equal({"ตรวจพบ" & c.Item3}, Ui.Messages.ToArray())
        Next
    End Sub

    <Fact>
    Public Sub Form7AcceptsAnInvoiceNumberAndWritesTheNote()
        Const Note As String = "สิ่งแนบ 'รายงานปริมาณพลังงานไฟฟ้าที่ซื้อขายจริงสุทธิฯ (PAGE01)' เป็นเอกสารที่ลงนามแบบอิเล็กทรอนิกส์"
        Const Symbols As String = "เลขที่ใบกำกับภาษี: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระพิเศษทั้งหมด ยกเว้น .-_/"
        Dim Saved As Object() = {ModifiedApplication, ModifiedTxInvNumber, ModifiedInvoiceDate, PAGE01_PenSignature, PAGE03_PenSignature}
        Try
            Ui.Run(Sub()
                Dim F1 = Forms.Form1
                F1.ComboBox14.Text = "ใบแจ้งหนี้"
                ' Setting the text selects the matching item, here the first one.
                Assert.Equal(0, F1.ComboBox14.SelectedIndex)
                F1.TextBox50.Text = "SPPA : SPP Firm"
                F1.DateTimePicker1.Value = New Date(2026, 12, 2)
                Dim f = Forms.Form7
                f.Show()
                ' The first two numbers fail the character rule, the third has 16 characters
                ' against a limit of 15, and the fourth, with exactly 15, passes the number check
                ' but then stops because no signature choice has been made yet.
                For Each Number In {"INV 1", "INV#1", "INV-2569/0000001", "INV-2569/000001"}
                    f.TextBox52.Text = Number
                    f.Button7.PerformClick()
                Next
                ' RadioButton2 alone still leaves the PAGE03 choice empty for a Firm contract, so
                ' nothing is applied and the note field keeps "-".
                f.RadioButton2.Checked = True
                f.Button7.PerformClick()
                Assert.False(ModifiedApplication)
                Assert.Equal("-", F1.TextBox55.Text)
                Assert.True(f.Visible)

                ' With the PAGE03 choice made, the number, the picker date formatted
                ' day/month/year and a note naming PAGE01 are applied, and the note replaces the
                ' "-" placeholder.
                f.RadioButton3.Checked = True
                f.Button7.PerformClick()
                Assert.True(f.IsDisposed)
                Assert.True(ModifiedApplication)
                Assert.Equal("INV-2569/000001", ModifiedTxInvNumber)
                Assert.Equal("02/12/2026", ModifiedInvoiceDate)
                Assert.Equal(Note, F1.TextBox55.Text)

                ' SPP Non firm needs no PAGE03 choice; other text in the note is kept.
                F1.TextBox50.Text = "SPPA : SPP Non firm"
                F1.TextBox55.Text = "หมายเหตุ"
                f = Forms.Form7
                f.Show()
                ' Opening the dialog again clears the applied flag from the earlier run.
                Assert.False(ModifiedApplication)
                f.TextBox52.Text = "A1"
                f.RadioButton2.Checked = True
                f.Button7.PerformClick()
                Assert.True(ModifiedApplication)
                ' Existing note text is kept, and the new note is added after " อนึ่ง ".
                Assert.Equal("หมายเหตุ อนึ่ง " & Note, F1.TextBox55.Text)

                ' Both pages signed by pen: no note, and the text stays as it is.
                F1.TextBox50.Text = "SPPA : SPP Firm"
                f = Forms.Form7
                f.Show()
                f.TextBox52.Text = "A2" : f.RadioButton1.Checked = True : f.RadioButton3.Checked = True
                f.Button7.PerformClick()
                Assert.Equal("หมายเหตุ อนึ่ง " & Note, F1.TextBox55.Text)
            End Sub)
            ' Five messages: two from the character rule, one from the length rule, and one for
            ' each missing signature choice, in click order.
            Assert.Equal({Symbols, Symbols, "เลขที่ใบกำกับภาษี: จำนวนอักขระต้องไม่เกิน 15 ตัวอักษร",
                          "ใบรับรองมาตรวัดฯยังว่าง", "ใบรับรองเหตุการณ์ยังว่าง"}, Ui.Messages.ToArray())
        Finally
            ' The module-level values changed by applying an invoice are put back for the other
            ' tests.
            ModifiedApplication = Saved(0) : ModifiedTxInvNumber = Saved(1) : ModifiedInvoiceDate = Saved(2)
            PAGE01_PenSignature = Saved(3) : PAGE03_PenSignature = Saved(4)
        End Try
    End Sub

    ''' <summary>
    ''' Form10 fills its month lists from Form1's combos, so those items must be added before Show.
    ''' </summary>
    Private Shared Sub WithForm10(ByVal Body As Action(Of EIM.Form10))
        Dim Saved As String = data_sender
        Try
            data_sender = ""
            Ui.Run(Sub()
                Forms.Form1.ComboBox26.Items.AddRange({"2569-02", "2567-02", "2569-04"})
                Forms.Form1.ComboBox27.Items.Add("SPPA")
                Forms.Form10.Show()
                Body(Forms.Form10)
            End Sub)
        Finally
            data_sender = Saved
        End Try
    End Sub

    <Fact>
    Public Sub Form10DayListsFollowTheMonth()
        WithForm10(Sub(f)
            ' The two month lists copy the three months from Form1, and ComboBox1 copies the one
            ' sender.
            Assert.Equal({3, 3, 1}, {f.ComboBox2.Items.Count, f.ComboBox13.Items.Count, f.ComboBox1.Items.Count})
            f.ComboBox2.SelectedItem = "2567-02"
            ' The day lists hold an empty placeholder first, then the days, so February 2567 gives
            ' 1 + 29 = 30 items and the last item is "29".
            Assert.Equal({30, 30}, {f.ComboBox3.Items.Count, f.ComboBox5.Items.Count})
            Assert.Equal({"", "29"}, {f.ComboBox3.Items(0), f.ComboBox5.Items(29)})
            Assert.Equal("ช่วงการซื้อขายตั้งแต่วันที่ 01 เวลา 00.00 น. ถึงวันที่ 29 เวลา 24.00 น.", f.TextBox2.Text)
            f.ComboBox2.SelectedItem = "2569-02"
            ' February 2569 has 28 days, so 1 + 28 = 29 items and the range text ends on day 28.
            Assert.Equal(29, f.ComboBox3.Items.Count)
            Assert.EndsWith("ถึงวันที่ 28 เวลา 24.00 น.", f.TextBox2.Text)
            f.ComboBox13.SelectedItem = "2569-04"
            ' The second month list drives its own day lists and TextBox7, leaving ComboBox3 on
            ' the February 2569 count of 29.
            Assert.Equal({31, 31, 29}, {f.ComboBox12.Items.Count, f.ComboBox10.Items.Count, f.ComboBox3.Items.Count})
            Assert.Equal("30", f.ComboBox10.Items(30))
            Assert.EndsWith("ถึงวันที่ 30 เวลา 24.00 น.", f.TextBox7.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub Form10AddsFetchesEditsDeletesAndClearsRows()
        WithForm10(Sub(f)
            f.ComboBox2.SelectedItem = "2569-02"
            Dim Fill = Sub(v As String())
                           f.ComboBox3.Text = v(0) : f.ComboBox4.Text = v(1) : f.ComboBox5.Text = v(2)
                           f.ComboBox6.Text = v(3) : f.TextBox10.Text = v(4) : f.ComboBox9.Text = v(5)
                       End Sub
            Dim Inputs = Function() {f.ComboBox3.Text, f.ComboBox4.Text, f.ComboBox5.Text, f.ComboBox6.Text, f.TextBox10.Text, f.ComboBox9.Text}
            Dim Rows = Function() f.ListBox1.Items.Cast(Of String)().ToArray()
            ' A row is the six inputs joined by commas and closed with ",;".
            Const R1 As String = "01,08.30,01,09.15,Main,ปรับแต่ง,;", R2 As String = "28,00.00,28,24.00,Back,อื่นๆ,;"
            Const R3 As String = "03,10.15,03,11.45,M-01,อื่นๆ,;"

            ' A row goes in before the selected one. Mono keeps the selected index rather than the
            ' item, so the placeholder is selected again before the second add.
            Fill({"01", "08.30", "01", "09.15", "Main", "ปรับแต่ง"})
            f.Button3.PerformClick()
            Assert.Equal({R1, ""}, Rows())
            f.ListBox1.SelectedIndex = 1
            Fill({"28", "00.00", "28", "24.00", "Back", "อื่นๆ"})
            f.Button3.PerformClick()
            Assert.Equal({R1, R2, ""}, Rows())

            ' Fetch turns "10:15" into "10.15"; edit rewrites the selected row, never the placeholder.
            f.ListBox1.Items.Insert(0, "03,10:15,03,11:45,UMMs,อื่นๆ,;")
            f.ListBox1.SelectedIndex = 0
            Fill({"", "", "", "", "", ""})
            ' Fetch splits the selected row back into the inputs, changing ':' to '.' in the time
            ' fields.
            f.Button9.PerformClick()
            Assert.Equal({"03", "10.15", "03", "11.45", "UMMs", "อื่นๆ"}, Inputs())
            f.TextBox10.Text = "M-01"
            f.Button8.PerformClick()
            Assert.Equal({R3, R1, R2, ""}, Rows())
            ' With the placeholder selected, edit, fetch and delete all leave the rows unchanged,
            ' and fetch does not clear the inputs.
            f.ListBox1.SelectedIndex = 3
            f.Button8.PerformClick()
            f.Button9.PerformClick()
            f.Button7.PerformClick()
            Assert.Equal({R3, R1, R2, ""}, Rows())
            Assert.Equal("M-01", f.TextBox10.Text)

            ' Delete moves the selection to the row taking the place, or to the one above the placeholder.
            f.ListBox1.SelectedIndex = 0
            f.Button7.PerformClick()
            Assert.Equal({R1, R2, ""}, Rows())
            Assert.Equal(0, f.ListBox1.SelectedIndex)
            f.ListBox1.SelectedIndex = 1
            f.Button7.PerformClick()
            Assert.Equal({R1, ""}, Rows())
            Assert.Equal(0, f.ListBox1.SelectedIndex)
            ' Deleting the last real row leaves only the placeholder, which stays selected.
            f.Button7.PerformClick()
            Assert.Equal({""}, Rows())
            Assert.Equal(0, f.ListBox1.SelectedIndex)

            ' Clear leaves only the selected placeholder and empty inputs.
            f.Button3.PerformClick()
            Assert.Equal(2, f.ListBox1.Items.Count)
            f.Button4.PerformClick()
            Assert.Equal({""}, Rows())
            Assert.Equal(0, f.ListBox1.SelectedIndex)
            Assert.Equal({"", "", "", "", "", ""}, Inputs())
        End Sub)
    End Sub

    <Fact>
    Public Sub Form11QrCheckDecodesTheTwoCodes()
        Dim Saved As String() = {DocDetails, mode_public, idoc_public}
        Try
            ' Fields 15 and 16 of this caret-separated record hold the two codes that the QR scan
            ' is compared against.
            DocDetails = "1^SPPA^WC000001^PPASPP^SPPA^2569-11^1^1523400.125^01,00.00,01,08.30,M01,ปรับแต่ง,;^-^-^remark^สมชาย;ผู้จัดการ^2026-12-02T09:15:00^Accept^418203^905531^-^สมศรี;วิศวกร^2026-12-03T14:00:00^log;^-"
            mode_public = "รายละเอียด"
            Ui.Run(Sub()
                Dim Scan As String = ""
                ' The InputBox is a plain form with no name.
                Ui.OnForm("", Sub(b)
                                  ' Scan is read when the box opens, so each loop pass at 250
                                  ' assigns the value this handler then types; an empty Scan
                                  ' cancels the box instead.
                                  b.Controls.OfType(Of TextBox)().First().Text = Scan
                                  CType(If(Scan = "", b.CancelButton, b.AcceptButton), Button).PerformClick()
                              End Sub)
                Dim f = Forms.Form11
                f.Show()
                ' ListView rows 3 and 4 show the two stored codes.
                Assert.Equal({"418203", "905531"}, {f.ListView1.Items(3).SubItems(1).Text, f.ListView1.Items(4).SubItems(1).Text})
                ' Even positions carry the digits; 0-7 read as 2-9, 8 and 9 as 0 and 1.
                For Each Scan In {"A2B9C6D0E8F1G7H8I3J3K1L9", "", "A2B9C6D0E8F1G7H8I3J3K1L", "A2B9C6D0E8F1G7H8I3J3K1LX"}
                    ' For the first scan, the even-position digits 2,9,6,0,8,1 map to 4,1,8,2,0,3,
                    ' giving 418203. The shorter scan and the one with a letter in a digit slot
                    ' are rejected.
                    f.Button6.PerformClick()
                Next
            End Sub)
            Dim Head As String = "ผลการตรวจสอบ QR Code" & vbCrLf & vbCrLf & "รหัสต้นฉบับ : "
            Dim Good As String = Head & "418203" & vbCrLf & "รหัสการสุ่ม   : 905531"
            Dim Bad As String = Head & "Error!" & vbCrLf & "รหัสการสุ่ม   : Error!"
            ' The cancelled scan shows no message, so four clicks give three results.
            Assert.Equal({Good, Bad, Bad}, Ui.Messages.ToArray())
        Finally
            DocDetails = Saved(0) : mode_public = Saved(1) : idoc_public = Saved(2)
        End Try
    End Sub
End Class
