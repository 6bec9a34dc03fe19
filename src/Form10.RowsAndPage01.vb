' Edits two lists of period rows and submits the first list to a remote web form. Each row is one
' string of six comma-separated fields closed by ",;", built from a bank of editor controls:
' ComboBox3, 4, 5, 6, TextBox10 and ComboBox9 for ListBox1, and ComboBox12, 11, 10, 8, 15 and 7
' for ListBox2. After a reset, each list holds a blank placeholder as its last item, which the row
' handlers use as the append position and refuse to edit or delete; the link-label helpers fill
' the day and time fields. Button1 validates the header fields and ListBox1 rows, loads the form
' page in WebBrowser10, then fills and submits it, retrying with longer waits until the page title
' reports FINISH: or the attempts run out. ListBox2 is edited here but Button1 never reads it.
Partial Public Class Form10
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox11 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Upper bound for the day numbers the day helpers accept; while it holds its default of 0,
    ''' every entry fails their range test and nothing is filled in.
    ''' </summary>
    Private MaxDay As Integer

    ''' <summary>
    ''' Shows a fixed help message about how energy quantities are reported; it reads and changes no
    ''' state.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim Str As String = ""
        Str = Str & "ปริมาณพลังงานไฟฟ้า คำนวณจากค่าการอ่านมาตรวัดไฟฟ้าที่เกี่ยวข้องทั้งหมด" & vbCrLf
        Str = Str & vbCrLf
        Str = Str & "[ 1 ] SPP ประเภท Non firm กระบวนการผลิต Cogeneration และ Firm" & vbCrLf
        Str = Str & "คำนวณจากปริมาณพลังไฟฟ้าเฉลี่ยในคาบ 15 นาที โดยใช้ทศนิยม 2 ตำแหน่ง" & vbCrLf
        Str = Str & vbCrLf
        Str = Str & "[ 2 ] SPP ประเภท Non firm กระบวนการผลิต Renewable" & vbCrLf
        Str = Str & "คำนวณจากค่า T1+T2 ที่อ่านค่าได้จากมาตรวัดพลังงานไฟฟ้า" & vbCrLf
        Str = Str & "ยกเว้นหากมีข้อกำหนดการซื้อขายพิเศษ ให้คำนวณตามข้อ 1" & vbCrLf
        Str = Str & vbCrLf
        Str = Str & "หมายเหตุ: พลังงานไฟฟ้า หน่วย kWh | พลังไฟฟ้า หน่วย kW"
        MsgBox(Str, vbInformation, "ข้อความ: การรายงานปริมาณ")
    End Sub

    ''' <summary>
    ''' Shows a fixed help message about which holidays to report, including that "-" is entered
    ''' when there are none; no state changes.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim Str As String = ""
        Str = Str & "วันอาทิตย์/วันหยุดพิเศษที่เลือก คือ วันอาทิตย์ และวันหยุดพิเศษที่ กฟผ.กำหนด" & vbCrLf
        Str = Str & "ระเบียบ 5X เลือกทั้งหมด | ระเบียบ 4X เลือกวันที่ไม่มีซ่อมและสั่งไม่เต็ม PP+PK" & vbCrLf
        Str = Str & vbCrLf
        Str = Str & "หมายเหตุ: ไม่มีวันเลือกให้ใส่ -"
        MsgBox(Str, vbInformation, "ข้อความ: การรายงานวันหยุด")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Insert places the row before the selected item, so when the blank placeholder is
        ' selected the new row lands just above it and the placeholder stays last.
        ListBox1.Items.Insert(ListBox1.SelectedIndex, ComboBox3.Text & "," & ComboBox4.Text & "," & ComboBox5.Text & "," & ComboBox6.Text & "," & TextBox10.Text & "," & ComboBox9.Text & ",;")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Resets the list to only the blank placeholder and selects it, so the next insert
        ' appends; the six editor fields are emptied too.
        ListBox1.Items.Clear()
        ListBox1.Items.Add("")
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
        ComboBox3.Text = ""
        ComboBox4.Text = ""
        ComboBox5.Text = ""
        ComboBox6.Text = ""
        TextBox10.Text = ""
        ComboBox9.Text = ""
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same insertion rule as Button3, but for ListBox2, with fields taken in the order
        ' ComboBox12, 11, 10, 8, 15, 7.
        ListBox2.Items.Insert(ListBox2.SelectedIndex, ComboBox12.Text & "," & ComboBox11.Text & "," & ComboBox10.Text & "," & ComboBox8.Text & "," & ComboBox15.Text & "," & ComboBox7.Text & ",;")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Resets ListBox2 to only the blank placeholder, selected, and empties its six editor
        ' fields.
        ListBox2.Items.Clear()
        ListBox2.Items.Add("")
        ListBox2.SelectedIndex = ListBox2.Items.Count - 1
        ComboBox12.Text = ""
        ComboBox11.Text = ""
        ComboBox10.Text = ""
        ComboBox8.Text = ""
        ComboBox15.Text = ""
        ComboBox7.Text = ""
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Pos keeps the old index so the selection can be placed after removal. Example: in [A, B,
        ' ""] with B selected, Pos is 1; after removal the list is [A, ""], Pos equals the last
        ' index, and A (index 0) is selected.
        Dim Pos As Integer = ListBox1.SelectedIndex
        ' The blank placeholder is never removed, so the list always keeps its append position.
        If ListBox1.Items(ListBox1.SelectedIndex) <> "" Then
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
            ' When the removed row sat just above the placeholder, the row above it is selected,
            ' or the placeholder itself if it is the only item left. Otherwise the row that moved
            ' up into the freed slot is selected.
            If Pos = ListBox1.Items.Count - 1 Then
                If ListBox1.Items.Count > 1 Then
                    ListBox1.SelectedIndex = ListBox1.Items.Count - 2
                Else
                    ListBox1.SelectedIndex = 0
                End If
            Else
                ListBox1.SelectedIndex = Pos
            End If
        End If
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Same removal and reselection rules as Button7, applied to ListBox2.
        Dim Pos As Integer = ListBox2.SelectedIndex
        If ListBox2.Items(ListBox2.SelectedIndex) <> "" Then
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
            If Pos = ListBox2.Items.Count - 1 Then
                If ListBox2.Items.Count > 1 Then
                    ListBox2.SelectedIndex = ListBox2.Items.Count - 2
                Else
                    ListBox2.SelectedIndex = 0
                End If
            Else
                ListBox2.SelectedIndex = Pos
            End If
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Loads the selected row back into the editor, taking fields 1 to 6 by position through
        ' inString; the placeholder loads nothing.
        If ListBox1.Items(ListBox1.SelectedIndex) <> "" Then
            ComboBox3.Text = inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 1)
            ' Time fields are rebuilt from characters 1-2 and 4-5 with "." between them, so a
            ' stored "08:30" or "08.30" both come back as "08.30".
            ComboBox4.Text = Mid(inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 2), 1, 2) & "." & Mid(inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 2), 4, 2)
            ComboBox5.Text = inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 3)
            ComboBox6.Text = Mid(inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 4), 1, 2) & "." & Mid(inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 4), 4, 2)
            TextBox10.Text = inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 5)
            ComboBox9.Text = inString(ListBox1.Items(ListBox1.SelectedIndex), ",", 6)
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Same load-back as Button9 for ListBox2, including the same time reformatting for fields
        ' 2 and 4.
        If ListBox2.Items(ListBox2.SelectedIndex) <> "" Then
            ComboBox12.Text = inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 1)
            ComboBox11.Text = Mid(inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 2), 1, 2) & "." & Mid(inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 2), 4, 2)
            ComboBox10.Text = inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 3)
            ComboBox8.Text = Mid(inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 4), 1, 2) & "." & Mid(inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 4), 4, 2)
            ComboBox15.Text = inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 5)
            ComboBox7.Text = inString(ListBox2.Items(ListBox2.SelectedIndex), ",", 6)
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If ListBox1.Items(ListBox1.SelectedIndex) <> "" Then
            ' Replaces the selected row in place with the current editor values; the placeholder
            ' cannot be overwritten, so it stays blank and last.
            ListBox1.Items(ListBox1.SelectedIndex) = ComboBox3.Text & "," & ComboBox4.Text & "," & _
                                                     ComboBox5.Text & "," & ComboBox6.Text & "," & _
                                                     TextBox10.Text & "," & ComboBox9.Text & ",;"
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If ListBox2.Items(ListBox2.SelectedIndex) <> "" Then
            ListBox2.Items(ListBox2.SelectedIndex) = ComboBox12.Text & "," & ComboBox11.Text & "," & _
                                                     ComboBox10.Text & "," & ComboBox8.Text & "," & _
                                                     ComboBox15.Text & "," & ComboBox7.Text & ",;"
        End If
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        ' Day helper that fills both start and end day with one day and sets times 00.00 to 24.00,
        ' so the row covers that whole day. It proposes "01".
        Dim DateStr As String = InputBox("กรุณาระบุวันที่ 2 หลัก [dd]", "ข้อความ: ตัวช่วยกำหนดวันที่และเวลา", "01")
        ' AndAlso skips the arithmetic for non-numeric text; the multiplication by 1 turns the
        ' string into a number for the range test against MaxDay.
        If IsNumeric(DateStr) AndAlso (DateStr * 1 >= 1 And DateStr * 1 <= MaxDay) Then
            ' Pads to two digits, so an entry of "7" becomes "07".
            DateStr = Format(DateStr * 1, ("00"))
            ComboBox3.Text = DateStr
            ComboBox4.Text = "00.00"
            ComboBox5.Text = DateStr
            ComboBox6.Text = "24.00"
        End If
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        ' Proposes MaxDay and sets only the end day and 24.00, leaving the start fields as they
        ' are, to stretch a period to the chosen day's end.
        Dim DateStr As String = InputBox("กรุณาระบุวันที่ 2 หลัก [dd]", "ข้อความ: ตัวช่วยกำหนดวันที่และเวลา", MaxDay)
        If IsNumeric(DateStr) AndAlso (DateStr * 1 >= 1 And DateStr * 1 <= MaxDay) Then
            DateStr = Format(DateStr * 1, ("00"))
            ComboBox5.Text = DateStr
            ComboBox6.Text = "24.00"
        End If
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ' Same whole-day helper as LinkLabel5, writing into the ListBox2 editor fields.
        Dim DateStr As String = InputBox("กรุณาระบุวันที่ 2 หลัก [dd]", "ข้อความ: ตัวช่วยกำหนดวันที่และเวลา", "01")
        If IsNumeric(DateStr) AndAlso (DateStr * 1 >= 1 And DateStr * 1 <= MaxDay) Then
            DateStr = Format(DateStr * 1, ("00"))
            ComboBox12.Text = DateStr
            ComboBox11.Text = "00.00"
            ComboBox10.Text = DateStr
            ComboBox8.Text = "24.00"
        End If
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        ' Same end-day helper as LinkLabel6, writing into the ListBox2 editor fields.
        Dim DateStr As String = InputBox("กรุณาระบุวันที่ 2 หลัก [dd]", "ข้อความ: ตัวช่วยกำหนดวันที่และเวลา", MaxDay)
        If IsNumeric(DateStr) AndAlso (DateStr * 1 >= 1 And DateStr * 1 <= MaxDay) Then
            DateStr = Format(DateStr * 1, ("00"))
            ComboBox10.Text = DateStr
            ComboBox8.Text = "24.00"
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Empties only the ListBox1 editor fields; the list and its selection are left unchanged.
        ComboBox3.Text = ""
        ComboBox4.Text = ""
        ComboBox5.Text = ""
        ComboBox6.Text = ""
        TextBox10.Text = ""
        ComboBox9.Text = ""
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Empties only the ListBox2 editor fields; the list is left unchanged.
        ComboBox12.Text = ""
        ComboBox11.Text = ""
        ComboBox10.Text = ""
        ComboBox8.Text = ""
        ComboBox15.Text = ""
        ComboBox7.Text = ""
    End Sub

    ''' <summary>
    ''' Validates, confirms twice, builds the DataDetails string and submits it through the loaded
    ''' web form, retrying until the page reports a result. Every path that reaches the end puts the
    ''' status label back to its idle text.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim CountError As Integer = 0
        Dim DataDetails As String = ""
        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"
        ' Each call returns a count that is added up; header fields are checked with True and rows
        ' with False, and any nonzero total blocks the submit and shows the message listing the
        ' forbidden characters.
        CountError += Form1.CheckErrorInputOracle(ComboBox1.Text, True)
        CountError += Form1.CheckErrorInputOracle(ComboBox2.Text, True)
        CountError += Form1.CheckErrorInputOracle(TextBox1.Text, True)
        CountError += Form1.CheckErrorInputOracle(TextBox2.Text, True)
        CountError += Form1.CheckErrorInputOracle(TextBox3.Text, True)
        CountError += Form1.CheckErrorInputOracle(TextBox4.Text, True)
        ' Each row must still hold six fields and one closing ";" (a "," or ";" typed in its free
        ' text breaks that) and none of the characters above. The blank placeholder passes.
        For Each Row As String In ListBox1.Items
            CountError += Form1.CheckErrorInputOracle(Row, False)
            If Row <> "" And (maxColumn(Row, ",") <> 7 Or InStr(1, Row, ";") <> Len(Row)) Then CountError += 1
        Next
        If CountError = 0 Then
            DocumentLoadCompleted = False
            ' The flag is cleared before navigating so Wait sees this load; the timeout is in
            ' seconds and is multiplied by 1000 for Wait.
            WebBrowser10.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL33)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
            DeleteTemporaryInternetFilesAfterNavigate()
            ' A title of "EWC" marks the form page as loaded; any other title means the server
            ' could not be reached, reported at the outer Else.
            If WebBrowser10.DocumentTitle = "EWC" Then
                If MsgBox("คุณแน่ใจหรือไม่?", vbQuestion + vbOKCancel, "ข้อความ: ระบบจะทำการบันทึกข้อมูล EGAT Web Confirm") = MsgBoxResult.Cancel Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                Else
                    ' A second gate: only the exact text YES goes on, and Cancel, which returns an
                    ' empty string, aborts like any other text.
                    If InputBox("กรุณาพิมพ์: YES", "ข้อความ: ยืนยันเพื่อการดำเนินการต่อไป", "") <> "YES" Then
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If
                End If
                ' Fields are joined by "|". Example:
                ' "PPASPP|S1|P1|1|t1|01,00.00,01,24.00,x,y,;|-|-|note|a;b\" followed by
                ' TextBox67's text.
                DataDetails = DataDetails & "PPASPP|"
                DataDetails = DataDetails & ComboBox1.Text & "|"
                DataDetails = DataDetails & ComboBox2.Text & "|"
                DataDetails = DataDetails & "1|"
                DataDetails = DataDetails & TextBox1.Text & "|"
                ' This appends every item; the blank placeholder adds nothing, and rows that Form12
                ' or a passed record put in the list come without it. Each row already ends in
                ' ",;", so rows join as "01,00.00,01,24.00,x,y,;02,...".
                For k As Integer = 1 To ListBox1.Items.Count
                    DataDetails = DataDetails & ListBox1.Items(k - 1)
                Next
                DataDetails = DataDetails & "|"
                DataDetails = DataDetails & "-|"
                DataDetails = DataDetails & "-|"
                ' When CheckBox1 is ticked, the TextBox2 value is sent with a "[[SHOW]]" prefix.
                If CheckBox1.Checked Then
                    DataDetails = DataDetails & "[[SHOW]]" & TextBox2.Text & "|"
                Else
                    DataDetails = DataDetails & TextBox2.Text & "|"
                End If
                ' TextBox3 and TextBox4 are joined by ";" and closed with "\" before TextBox67's
                ' text is appended.
                DataDetails = DataDetails & TextBox3.Text & ";" & TextBox4.Text & "\"
                DataDetails = DataDetails & TextBox67.Text
                ' i is the attempt number, from 1 up to EIM_RetryConnection, and also drives the
                ' growing wait below.
                Dim i As Integer = 1
                Dim ControlledCode As String
                Do
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย กฟผ."
                    ' ControlledCode is read again from each freshly loaded page. ApprovedCode is
                    ' derived from it, so it must never be reused from an earlier attempt. A reload
                    ' that brought no form ends the attempts.
                    If WebBrowser10.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                    ControlledCode = WebBrowser10.Document.GetElementById("ControlledCode").GetAttribute("value")
                    WebBrowser10.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
                    WebBrowser10.Document.GetElementById("SPPSymbol").SetAttribute("value", ComboBox1.Text)
                    WebBrowser10.Document.GetElementById("DataDetails").SetAttribute("value", DataDetails)
                    ' Cleared before the click so that the wait below ends on the page the submit
                    ' loads, not an earlier one.
                    DocumentLoadCompleted = False
                    WebBrowser10.Document.GetElementById("Submit").InvokeMember("click")
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย กฟผ."
                    ' The wait grows by EIM_IncrementalStep seconds per attempt; with a timeout of
                    ' 30 and a step of 10, attempt 1 waits 30 s and attempt 2 waits 40 s.
                    Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    i = i + 1
                    ' Reloads a fresh form only while attempts remain and no FINISH: title has
                    ' arrived; i has already advanced, so the reload gets the next attempt's
                    ' longer wait.
                    If i <= EIM_RetryConnection And InStr(1, WebBrowser10.DocumentTitle, "FINISH:") = 0 Then
                        DocumentLoadCompleted = False
                        WebBrowser10.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL33)
                        Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    End If
                    DeleteTemporaryInternetFilesAfterNavigate()
                Loop Until i > EIM_RetryConnection Or InStr(1, WebBrowser10.DocumentTitle, "FINISH:") > 0
                ' The outcome is read from the final page title: ERROR: shows the server's text as
                ' a warning, FINISH: shows it as information and closes the form, and anything
                ' else is treated as a timeout.
                If InStr(1, WebBrowser10.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser10.DocumentTitle, vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser10.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(WebBrowser10.DocumentTitle, vbInformation, "ข้อความ: แจ้งจากเครื่องแม่ข่าย กฟผ.")
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    ' Closing does not end this handler, so the status reset at its end still
                    ' runs.
                    Me.Close()
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If
            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย กฟผ.'", vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If
        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^'""""", vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If
        ' Reached after each message above, so the status label always returns to idle unless an
        ' early Exit Sub already reset it.
        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

End Class
