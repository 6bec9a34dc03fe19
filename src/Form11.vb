' Shows one record taken from the caret-delimited DocDetails string, lets the permitted user edit
' or review it, and posts the result to a server form through a hidden WebBrowser. Form11_Load
' parses DocDetails into labels, text boxes and two list views, then shows or hides the editing
' controls according to mode_public, user_public and the record status held in Label11. The status
' buttons change only Label11. Button4 serialises the period list, fills the page loaded from
' URL35 and submits it, retrying with longer waits until the page title contains FINISH:. Button35
' uploads an attachment in the same way through WebBrowser19 and URL26_XX, and Button5 hands the
' record to Form10. Both DocumentCompleted handlers set the one DocumentLoadCompleted flag that
' every Wait call is given.
Imports System.Math

Public Class Form11
    ''' <summary>
    ''' Status as read at load, before any Accept, Reject or Pending click can change Label11.
    ''' Button4 posts it next to the status now in Label11, so both the old and the new value are
    ''' sent.
    ''' </summary>
    Dim DOCStatus_OLD As String = ""

    ''' <summary>
    ''' Fills the form from DocDetails, so DocDetails must be set before the form loads. Field 7
    ''' selects the layout: "1" gives PAGE01, a kWh quantity with meter events whose list is in
    ''' field 9. Any other value gives PAGE03, the selected days, whose list is in field 11. After
    ''' that the shared fields are shown, and the editing controls are set by view mode, status and
    ''' user.
    ''' </summary>
    Private Sub Form11_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim s As String
        Dim iCount As Integer
        Dim sTemp As String
        Dim sXTemp As String
        ' Field 1 is shown as the record number. Button4 also subtracts one from it to find the
        ' row in Form1.ListView2, so it must be that row's 1-based position.
        Me.Text = "รายละเอียด #" & inString(DocDetails, "^", 1)

        If inString(DocDetails, "^", 7) = "1" Then
            Label10.Text = "PAGE01"
            Label3.Text = "ปริมาณพลังงานไฟฟ้าซื้อขาย"
            Label21.Text = "ข้อสังเกตมาตรวัดที่เกี่ยวข้อง"
            LinkLabel1.Text = "[การรายงานปริมาณ]"
            Label4.Text = "kWh"
            ListView2.Columns.Item(4).Text = "มาตรวัด"
            ListView2.Columns.Item(5).Text = "เหตุการณ์"
            ' Multiplying by 1 turns the text into a number before it is formatted with thousands
            ' separators and three decimals, so 1234.5 shows as 1,234.500. A non-numeric field 8
            ' raises a conversion error here.
            TextBox1.Text = Format(inString(DocDetails, "^", 8) * 1, "##,##0.000")
            ' sTemp keeps the raw list for the chosen layout. It is parsed into ListView2 below
            ' and also copied into idoc_public.
            sTemp = inString(DocDetails, "^", 9)
            ListView2.Height = 360
            TextBox68.Enabled = True
            Button35.Enabled = True
            Button36.Enabled = True
        Else
            Label10.Text = "PAGE03"
            Label3.Text = "วันอาทิตย์/หยุดพิเศษที่เลือก"
            Label21.Text = "เหตุการณ์กระทบการซื้อขาย"
            LinkLabel1.Text = "[การรายงานวันหยุด]"
            Label4.Text = "d,d,..."
            ListView2.Columns.Item(4).Text = "เหตุการณ์"
            ListView2.Columns.Item(5).Text = "แบบแผน"
            ListView2.Height = 392
            TextBox68.Enabled = False
            Button35.Enabled = False
            Button36.Enabled = False
            '---
            sXTemp = inString(DocDetails, "^", 10)
            ' Field 10 holds the day list. A lone ";" or an empty value means no days and shows
            ' "-". Any other value containing ";" loses its last two characters, so "03,10,;"
            ' becomes "03,10". A value with no ";" is shown as it is.
            If InStr(1, sXTemp, ";") > 0 Then
                If sXTemp = ";" Then
                    TextBox1.Text = "-"
                Else
                    TextBox1.Text = Mid(sXTemp, 1, Len(sXTemp) - 2)
                End If
            Else
                If sXTemp = "" Then
                    TextBox1.Text = "-"
                Else
                    TextBox1.Text = sXTemp
                End If
            End If
            '---
            sTemp = inString(DocDetails, "^", 11)
        End If

        ' Field 6 goes to Label7 and is later read as "-"-separated year and month. Field 2 goes
        ' to Label15. Both are reused for submitting, uploading and building attachment paths.
        Label7.Text = inString(DocDetails, "^", 6)
        Label15.Text = inString(DocDetails, "^", 2)
        Label11.Text = inString(DocDetails, "^", 15)

        DOCStatus_OLD = Label11.Text

        ' Each known status gets its own colour, and Button1 to Button3 reapply the same colours.
        ' Any other text falls back to light yellow.
        If Label11.Text = "Accept" Then
            Label11.BackColor = Color.PaleGreen
        ElseIf Label11.Text = "Reject" Then
            Label11.BackColor = Color.Pink
        ElseIf Label11.Text = "Pending" Then
            Label11.BackColor = Color.PeachPuff
        ElseIf Label11.Text = "Waiting" Then
            Label11.BackColor = Color.Gainsboro
        Else
            Label11.BackColor = Color.LightYellow
        End If

        ' Items 0 to 6 are addressed directly, so ListView1 must already hold at least seven rows,
        ' and each one gets one value subitem. Button4 later reads row 0's value as the document
        ' number.
        ListView1.Items.Item(0).SubItems.Add(inString(DocDetails, "^", 3))
        ' Fields 13 and 19 each hold two ";"-separated parts, shown as "first [second]". For
        ' example "A;B" displays as "A [B]".
        ListView1.Items.Item(1).SubItems.Add(inString(inString(DocDetails, "^", 13), ";", 1) & " [" & inString(inString(DocDetails, "^", 13), ";", 2) & "]")
        ListView1.Items.Item(2).SubItems.Add(inString(DocDetails, "^", 14))
        ListView1.Items.Item(3).SubItems.Add(inString(DocDetails, "^", 16))
        ListView1.Items.Item(4).SubItems.Add(inString(DocDetails, "^", 17))
        ListView1.Items.Item(5).SubItems.Add(inString(inString(DocDetails, "^", 19), ";", 1) & " [" & inString(inString(DocDetails, "^", 19), ";", 2) & "]")
        ListView1.Items.Item(6).SubItems.Add(inString(DocDetails, "^", 20))

        ' A "[[SHOW]]" marker anywhere in the remark is stripped for display and turned into the
        ' CheckBox1 state. Button4 and Button5 put the marker back in front when the box is
        ' checked, so the flag round-trips through the checkbox.
        If InStr(1, inString(DocDetails, "^", 12), "[[SHOW]]") > 0 Then
            TextBox2.Text = Replace(inString(DocDetails, "^", 12), "[[SHOW]]", "")
            CheckBox1.Checked = True
        Else
            TextBox2.Text = inString(DocDetails, "^", 12)
            CheckBox1.Checked = False
        End If

        '---
        TextBox3.Text = ""
        ' Field 21 is a ";"-separated list, written into TextBox3 one entry per line, each line
        ' ending in a line break.
        iCount = maxColumn(inString(DocDetails, "^", 21), ";")
        For i = 1 To iCount
            TextBox3.Text = TextBox3.Text & inString(inString(DocDetails, "^", 21), ";", i) & vbCrLf
        Next i
        '---

        TextBox67.Text = inString(DocDetails, "^", 22)
        ' Field 22 lists attachment names separated by commas. An empty value is normalised to
        ' "-", which Button35, Button36 and TextBox68's click handler all treat as no attachments.
        If TextBox67.Text = "-" Or TextBox67.Text = "" Then
            TextBox67.Text = "-"
            TextBox68.Text = "-"
        Else
            ' With several names TextBox68 shows a count, so "a.pdf, b.pdf" shows 2 with the file
            ' suffix. A single name is shown as it is. The full list stays in TextBox67 and in the
            ' tooltip.
            If InStr(1, TextBox67.Text, ",") > 0 Then
                TextBox68.Text = maxColumn(TextBox67.Text, ",") & " ไฟล์"
            Else
                TextBox68.Text = TextBox67.Text
            End If
            ToolTip1.SetToolTip(TextBox68, "คลิ๊กเพื่อเปิดไฟล์: " & TextBox67.Text)
        End If

        '---
        iCount = maxColumn(sTemp, ";")
        ' Each ";" entry of the period list becomes one row, with seven columns taken from its
        ' comma fields. Rows are added in order, so item i - 1 is always the row just added.
        ListView2.Items.Clear()
        For i = 1 To iCount
            s = inString(sTemp, ";", i)
            ListView2.Items.Add(inString(s, ",", 1))
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 2))
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 3))
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 4))
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 5))
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 6))
            ' The seventh field fills the pin column that the right-click handler toggles. Every
            ' serialiser in this form writes only the first six columns, so pins are never passed
            ' on.
            ListView2.Items.Item(i - 1).SubItems.Add(inString(s, ",", 7))
        Next i
        '---

        If InStr(1, inString(DocDetails, "^", 18), "[[SHOW]]") > 0 Then
            TextBox4.Text = Replace(inString(DocDetails, "^", 18), "[[SHOW]]", "")
            CheckBox2.Checked = True
        Else
            TextBox4.Text = inString(DocDetails, "^", 18)
            CheckBox2.Checked = False
        End If

        '---
        idoc_public = sTemp
        '---

        Label19.Text = "มุมมอง: " & mode_public

        ' In the "รายละเอียด" view every edit and submit control is hidden or locked, whatever the
        ' status or user.
        If mode_public = "รายละเอียด" Then
            LinkLabel5.Visible = False
            Button1.Visible = False
            Button2.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            TextBox1.ReadOnly = True
            TextBox2.ReadOnly = True
            TextBox4.ReadOnly = True
            CheckBox1.Enabled = False
            CheckBox2.Enabled = False
            Button35.Visible = False
            Button36.Visible = False
            Button5.Visible = False
        Else
            ' While a record is Waiting, the "SPPX" user may edit the value, the remark and the
            ' attachments and may submit, but cannot pick a status. Every other user gets the
            ' Accept, Reject and Pending buttons, the comment box and LinkLabel5, but cannot
            ' change the value or the remark.
            If Label11.Text = "Waiting" Then
                If user_public = "SPPX" Then
                    'Waiting:SPPX----------
                    LinkLabel5.Visible = False
                    Button1.Visible = False
                    Button2.Visible = False
                    Button3.Visible = False
                    Button4.Visible = True
                    TextBox1.ReadOnly = False
                    TextBox2.ReadOnly = False
                    TextBox4.ReadOnly = True
                    CheckBox1.Enabled = True
                    CheckBox2.Enabled = False
                    Button35.Visible = True
                    Button36.Visible = True
                Else
                    'Waiting:GDP----------
                    LinkLabel5.Visible = True
                    Button1.Visible = True
                    Button2.Visible = True
                    Button3.Visible = True
                    Button4.Visible = True
                    TextBox1.ReadOnly = True
                    TextBox2.ReadOnly = True
                    TextBox4.ReadOnly = False
                    CheckBox1.Enabled = False
                    CheckBox2.Enabled = True
                    Button35.Visible = False
                    Button36.Visible = False
                End If
                Button5.Visible = False
            Else
                'Pending|Accept|Reject----------
                LinkLabel5.Visible = False
                Button1.Visible = False
                Button2.Visible = False
                Button3.Visible = False
                Button4.Visible = False
                TextBox1.ReadOnly = True
                TextBox2.ReadOnly = True
                TextBox4.ReadOnly = True
                CheckBox1.Enabled = False
                CheckBox2.Enabled = False
                ' Once a record has left Waiting nothing is editable. Only the "SPPX" user sees
                ' Button5, which passes the record on to Form10.
                If user_public = "SPPX" Then
                    Button5.Visible = True
                Else
                    Button5.Visible = False
                End If
                Button35.Visible = False
                Button36.Visible = False
            End If
        End If

        ' The three status marker labels start hidden. Button1 to Button3 each show one of them
        ' and hide the other two.
        Label16.Visible = False
        Label17.Visible = False
        Label18.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the help text for the layout that field 7 selected at load.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim sTemp As String = ""
        If inString(DocDetails, "^", 7) = "1" Then
            sTemp = sTemp & "ปริมาณพลังงานไฟฟ้าซื้อขาย คือ ปริมาณพลังงานไฟฟ้าสุทธิ (จ่ายจริง/ผ่านสูตร)" & vbCrLf
            sTemp = sTemp & "ที่คำนวณจากปริมาณพลังไฟฟ้าเฉลี่ยในคาบ 15 นาที โดยใช้ทศนิยม 2 ตำแหน่ง" & vbCrLf
            sTemp = sTemp & vbCrLf
            sTemp = sTemp & "หมายเหตุ: ไม่ใช้ค่า Reading"
            MsgBox(sTemp, MsgBoxStyle.Information, "ข้อความ: การรายงานปริมาณ")
        Else
            sTemp = sTemp & "วันอาทิตย์/วันหยุดพิเศษที่เลือก คือ วันอาทิตย์ และวันหยุดพิเศษที่ zenratix.กำหนด" & vbCrLf
            sTemp = sTemp & "ระเบียบ 5X เลือกทั้งหมด, ระเบียบ 4X เลือกวันที่ไม่มีซ่อมและสั่งไม่เต็ม PP+PK" & vbCrLf
            sTemp = sTemp & vbCrLf
            sTemp = sTemp & "หมายเหตุ: ไม่มีวันเลือกให้ใส่ -"
            MsgBox(sTemp, MsgBoxStyle.Information, "ข้อความ: การรายงานวันหยุด")
        End If
    End Sub

    ''' <summary>
    ''' Help text for the pin column, which a right click on a ListView2 row toggles.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim sTemp As String = ""
        sTemp = sTemp & "การปักหมุดเป็นเครื่องมือที่ใช้สำหรับช่วยผู้ตรวจสอบในการระบุบรรทัดที่มีข้อสังเกต" & vbCrLf
        sTemp = sTemp & "วิธีการให้คลิ๊กเม้าส์ปุ่มขวาโดยจะปรากฏ * ในช่องปักหมุดกำกับตามบรรทัดที่เลือก" & vbCrLf
        sTemp = sTemp & vbCrLf
        sTemp = sTemp & "หมายเหตุ: สามารถยกเลิกปักหมุดได้โดยการคลิ๊กเม้าส์ปุ่มขวาอีกครั้ง"
        MsgBox(sTemp, MsgBoxStyle.Information, "ข้อความ: การปักหมุด")
    End Sub

    ''' <summary>
    ''' Shows or edits the focused row of the period list. The row is joined in the same six-field
    ''' form that ends in ",;" and is used for submission. That text is both the message shown and
    ''' the default answer of the edit prompt. Editing happens only for the "SPPX" user on a Waiting
    ''' record outside the details view. A valid answer overwrites the six data columns and leaves
    ''' the pin column as it was.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        Dim sTemp As String = ""
        Dim sChange As String = ""
        Dim sError As String = ""
        Dim iDayPerMonth As Integer
        Dim iYear As Integer
        ' Only the first six columns are joined and the pin column is left out, matching Button4,
        ' Button5 and LinkLabel3.
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(0).Text & ","
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(1).Text & ","
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(2).Text & ","
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(3).Text & ","
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(4).Text & ","
        sTemp = sTemp & ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(5).Text & ",;"
        If mode_public = "รายละเอียด" Then
            MsgBox(sTemp, MsgBoxStyle.Information, "ข้อความ: รายการที่ " & ListView2.FocusedItem.Index + 1)
        Else
            If Label11.Text = "Waiting" And user_public = "SPPX" Then
                ' The prompt and the allowed values for fields 5 and 6 depend on the layout.
                ' PAGE01 takes a meter and an event name, and PAGE03 takes a single-letter event
                ' code and a pattern.
                If Label10.Text = "PAGE01" Then
                    '--
                    sChange = InputBox("รูปแบบ: dd,HH.mm,dd,HH.mm,มาตรวัด,เหตุการณ์,;" & vbCrLf & vbCrLf & _
                                       "มาตรวัด = [ Main | Back | UMMs | เลขที่มาตรวัด ]" & vbCrLf & _
                                       "เหตุการณ์ = [ ปรับแต่ง | ผิดปกติ-ใช้ Main | ผิดปกติ-ใช้ Back | ผิดปกติ-ใช้ Zero | อื่นๆ ]", _
                                       "ข้อความ: รายการที่ " & ListView2.FocusedItem.Index + 1, sTemp)
                    '--
                Else
                    '--
                    sChange = InputBox("รูปแบบ: dd,HH.mm,dd,HH.mm,เหตุการณ์,แบบแผน,;" & vbCrLf & vbCrLf & _
                                       "เหตุการณ์ = [ M | E | D | S | O ]" & vbCrLf & _
                                       "แบบแผน = [ DDTT | DTDT ]", _
                                       "ข้อความ: รายการที่ " & ListView2.FocusedItem.Index + 1, sTemp)
                    '--
                End If
                ' InputBox returns an empty string both on Cancel and on a blank answer, and
                ' either one leaves the row unchanged.
                If sChange = "" Then
                    Exit Sub
                Else
                    ' Text that does not end in ",;" jumps to v_Err with the error already set,
                    ' skipping every other check.
                    If Microsoft.VisualBasic.Right(sChange, 2) <> ",;" Then
                        sError = "รูปแบบไม่ถูกต้อง"
                        GoTo v_Err
                    Else
                        ' Only the ";" is dropped, so the text still ends in "," when the fields
                        ' are counted. The seventh column (pin) is not part of the input. A ";" left
                        ' inside a field would split the row when it is read back.
                        sChange = Mid(sChange, 1, Len(sChange) - 1)
                        If InStr(1, sChange, ",") = 0 Or maxColumn(sChange, ",") <> 6 Or InStr(1, sChange, ";") > 0 Then
                            sError = "รูปแบบไม่ถูกต้อง"
                            GoTo v_Err
                        Else
                            ' The first "-" part of Label7 minus 543 and the second part give the
                            ' year and the month, which are used only to cap day numbers. For
                            ' example "2567-02" gives 2024, which is divisible by 4, so days 1 to
                            ' 29 pass.
                            iYear = inString(Label7.Text, "-", 1) * 1 - 543
                            ' A month outside 1 to 12 matches no case and leaves iDayPerMonth at
                            ' 0, so every day number then fails its range check.
                            Select Case CInt(inString(Label7.Text, "-", 2) * 1)
                                Case 1
                                    iDayPerMonth = 31
                                Case 2
                                    If iYear Mod 4 = 0 Then
                                        iDayPerMonth = 29
                                    Else
                                        iDayPerMonth = 28
                                    End If
                                Case 3
                                    iDayPerMonth = 31
                                Case 4
                                    iDayPerMonth = 30
                                Case 5
                                    iDayPerMonth = 31
                                Case 6
                                    iDayPerMonth = 30
                                Case 7
                                    iDayPerMonth = 31
                                Case 8
                                    iDayPerMonth = 31
                                Case 9
                                    iDayPerMonth = 30
                                Case 10
                                    iDayPerMonth = 31
                                Case 11
                                    iDayPerMonth = 30
                                Case 12
                                    iDayPerMonth = 31
                            End Select
                            '--
                            Dim sDS As String
                            Dim sTS As String
                            Dim sDE As String
                            Dim sTE As String
                            Dim sE1 As String
                            Dim sE2 As String
                            '--
                            sDS = inString(sChange, ",", 1)
                            sTS = inString(sChange, ",", 2)
                            sDE = inString(sChange, ",", 3)
                            sTE = inString(sChange, ",", 4)
                            sE1 = inString(sChange, ",", 5)
                            sE2 = inString(sChange, ",", 6)
                            '--
                            If Len(sDS) <> 2 Then
                                sError = "ข้อมูล #1 ไม่ถูกต้อง"
                            ElseIf IsNumeric(sDS) = False Then
                                sError = "ข้อมูล #1 ไม่ถูกต้อง"
                            ElseIf sDS * 1 < 1 Or sDS * 1 > iDayPerMonth Then
                                sError = "ข้อมูล #1 ไม่ถูกต้อง"
                            End If
                            ' A time must have five characters: two hour digits, then "." or ":",
                            ' then two minute digits. Hours may run from 00 to 24, and the minutes
                            ' must occur in "00|15|30|45". The numeric test runs first, so only
                            ' 00, 15, 30 and 45 can match: "13.30" passes and "13.20" fails.
                            If Len(sTS) <> 5 Then
                                sError = "ข้อมูล #2 ไม่ถูกต้อง"
                            ElseIf IsNumeric(Mid(sTS, 1, 2)) = False Or ((Mid(sTS, 3, 1) <> ".") And (Mid(sTS, 3, 1) <> ":")) Or IsNumeric(Mid(sTS, 4, 2)) = False Then
                                sError = "ข้อมูล #2 ไม่ถูกต้อง"
                            ElseIf Mid(sTS, 1, 2) * 1 < 0 Or Mid(sTS, 1, 2) * 1 > 24 Or InStr(1, "00|15|30|45", Mid(sTS, 4, 2)) = 0 Then
                                sError = "ข้อมูล #2 ไม่ถูกต้อง"
                            End If
                            ' The end day follows the same rules as the start day, including the
                            ' month cap.
                            If Len(sDE) <> 2 Then
                                sError = "ข้อมูล #3 ไม่ถูกต้อง"
                            ElseIf IsNumeric(sDE) = False Then
                                sError = "ข้อมูล #3 ไม่ถูกต้อง"
                            ElseIf sDE * 1 < 1 Or sDE * 1 > iDayPerMonth Then
                                sError = "ข้อมูล #3 ไม่ถูกต้อง"
                            End If
                            ' The end time follows the same rules as the start time. Either
                            ' separator is accepted and is stored as typed.
                            If Len(sTE) <> 5 Then
                                sError = "ข้อมูล #4 ไม่ถูกต้อง"
                            ElseIf IsNumeric(Mid(sTE, 1, 2)) = False Or ((Mid(sTE, 3, 1) <> ".") And (Mid(sTE, 3, 1) <> ":")) Or IsNumeric(Mid(sTE, 4, 2)) = False Then
                                sError = "ข้อมูล #4 ไม่ถูกต้อง"
                            ElseIf Mid(sTE, 1, 2) * 1 < 0 Or Mid(sTE, 1, 2) * 1 > 24 Or InStr(1, "00|15|30|45", Mid(sTE, 4, 2)) = 0 Then
                                sError = "ข้อมูล #4 ไม่ถูกต้อง"
                            End If
                            ' Order is checked only if fields 1 to 4 all passed. Each end point
                            ' becomes minutes as day × 1440 + hour × 60 + minute. For example
                            ' 05,13.30 gives 7200 + 780 + 30 = 8010 and 05,14.00 gives 8040, so
                            ' that range passes. An end equal to or before the start fails.
                            If sError = "" Then
                                If sDS * 1 * 24 * 60 + Mid(sTS, 1, 2) * 60 + Mid(sTS, 4, 2) * 1 >= sDE * 1 * 24 * 60 + Mid(sTE, 1, 2) * 60 + Mid(sTE, 4, 2) * 1 Then
                                    sError = "ข้อมูล #1 - #4 ไม่ถูกต้อง"
                                End If
                            End If
                            ' PAGE01 needs a meter of any non-empty text and an event from the
                            ' fixed list. PAGE03 matches both fields exactly against their lists,
                            ' including case, so "m" or "dttd" fail.
                            If Label10.Text = "PAGE01" Then
                                If sE1 = "" Then
                                    sError = "ข้อมูล #5 ไม่ถูกต้อง"
                                End If
                                If Array.IndexOf(Split("ปรับแต่ง|ผิดปกติ-ใช้ Main|ผิดปกติ-ใช้ Back|ผิดปกติ-ใช้ Zero|อื่นๆ", "|"), sE2) < 0 Then
                                    sError = "ข้อมูล #6 ไม่ถูกต้อง"
                                End If
                            Else
                                If Array.IndexOf(Split("M|E|D|S|O", "|"), sE1) < 0 Then
                                    sError = "ข้อมูล #5 ไม่ถูกต้อง"
                                End If
                                If Array.IndexOf(Split("DDTT|DTDT", "|"), sE2) < 0 Then
                                    sError = "ข้อมูล #6 ไม่ถูกต้อง"
                                End If
                            End If
                        End If
                    End If
' Reached both by falling through and by the GoTo jumps. The row is rewritten from the text
' without its final ";" only when no check set an error.
v_Err:
                    If sError = "" Then
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(0).Text = inString(sChange, ",", 1)
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(1).Text = inString(sChange, ",", 2)
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(2).Text = inString(sChange, ",", 3)
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(3).Text = inString(sChange, ",", 4)
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(4).Text = inString(sChange, ",", 5)
                        ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(5).Text = inString(sChange, ",", 6)
                    Else
                        MsgBox("ตรวจพบ" & sError, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                    End If
                End If
            Else
                MsgBox(sTemp, MsgBoxStyle.Information, "ข้อความ: รายการที่ " & ListView2.FocusedItem.Index + 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right click toggles "*" in the seventh column of the focused row. No view, status or user
    ''' is checked here, and no serialised list in this form includes that column.
    ''' </summary>
    Private Sub ListView2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView2.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(6).Text = "" Then
                ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(6).Text = "*"
            Else
                ListView2.Items.Item(ListView2.FocusedItem.Index).SubItems.Item(6).Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Submits the record. Users other than "SPPX" must first move the status off Waiting. The
    ''' inputs are checked and the period list is serialised. The server form from URL35 is loaded,
    ''' and after two confirmations it is filled and submitted in a retry loop. A FINISH: title
    ''' updates the matching row of Form1.ListView2 and closes this form. Any other outcome leaves
    ''' the form open with the edits kept.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim iErr As Integer = 0
        Dim i As Integer
        Dim iCount As Integer
        Dim sTemp As String = ""

        ' The "SPPX" user may submit while the record is Waiting. Every other user must have
        ' picked Accept, Reject or Pending first.
        If user_public = "SPPX" Then
        Else
            If Label11.Text = "Waiting" Then
                MsgBox("กรุณาเลือก: [Accept] | [Reject] | [Pending]", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                Exit Sub
            End If
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

        ' Every check adds to iErr, and any non-zero total blocks the submission and shows the
        ' character rules. The value, the remark and the comment are checked; the period list is
        ' not.
        iErr = iErr + Form8.CheckErrorInput(TextBox1.Text, True)

        '---
        sTemp = ""
        iCount = ListView2.Items.Count()
        ' Every row adds six comma-terminated fields plus ";". For example two rows give
        ' "a,b,c,d,e,f,;g,h,i,j,k,l,;", and an empty list gives an empty string.
        For i = 0 To iCount - 1
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(0).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(1).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(2).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(3).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(4).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(5).Text & ",;"
        Next i
        '---

        iErr = iErr + Form1.CheckErrorInputOracle(TextBox2.Text, True)
        iErr = iErr + Form1.CheckErrorInputOracle(TextBox4.Text, True)

        If iErr = 0 Then
            '-----------------

            'Load Web URL35
            DocumentLoadCompleted = False
            ' The flag is cleared before each navigation so that the flag handed to Wait reflects
            ' this load and not an earlier one. The timeout is held in seconds, as the timeout
            ' message states, hence the factor of 1000.
            WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL35)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

            'Clear Cache
            DeleteTemporaryInternetFilesAfterNavigate()

            ' The title "EWC" is taken to mean the expected server form arrived. Any other title,
            ' including that of a load that did not finish, is reported as a missing server
            ' address.
            If WebBrowser1.DocumentTitle = "EWC" Then

                ' Two confirmations are needed: OK in the question box, then typing exactly YES,
                ' which is case-sensitive. Refusing either one resets the status bar and returns
                ' before anything is sent.
                If MsgBox("คุณแน่ใจหรือไม่?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "ข้อความ: ระบบจะทำการบันทึกข้อมูล ALVIVIA Web Confirm") = MsgBoxResult.Cancel Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                Else
                    If InputBox("กรุณาพิมพ์: YES", "ข้อความ: ยืนยันเพื่อการดำเนินการต่อไป") = "YES" Then
                        'Continue
                    Else
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If
                End If

                Dim iRetry As Integer
                Dim sControlledCode As String

                ' Each pass fills every form field from the current controls, clicks Submit and
                ' waits. The loop stops after EIM_RetryConnection passes, or as soon as the title
                ' contains FINISH:.
                iRetry = 1
                Do

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & iRetry & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."

                    ' ControlledCode is read again on every pass because a failed pass reloads the
                    ' page below. ApprovedCode is computed from that fresh value. A reload that
                    ' brought no form ends the attempts.
                    If WebBrowser1.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                    sControlledCode = WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")

                    'ALVIVIA_ID
                    WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(sControlledCode))
                    '-----------
                    WebBrowser1.Document.GetElementById("SPPSymbol").SetAttribute("value", Label15.Text)
                    ' The status captured at load is posted here, and DOCStatus_NEW below carries
                    ' Label11, so the server receives the old and the new value together.
                    WebBrowser1.Document.GetElementById("DOCStatus_OLD").SetAttribute("value", DOCStatus_OLD)
                    ' The document number is the value in row 0 of ListView1, which load filled
                    ' from field 3.
                    WebBrowser1.Document.GetElementById("DOCNumber").SetAttribute("value", ListView1.Items(0).SubItems.Item(1).Text)
                    '-----------
                    If inString(DocDetails, "^", 7) = "1" Then
                        ' On PAGE01 the value is converted to a number instead of being sent as
                        ' the formatted text. On PAGE03 the day list is sent as typed.
                        WebBrowser1.Document.GetElementById("Value1").SetAttribute("value", TextBox1.Text * 1)
                    Else
                        WebBrowser1.Document.GetElementById("Value1").SetAttribute("value", TextBox1.Text)
                    End If
                    ' The period list serialised before the loop is sent unchanged on every pass.
                    WebBrowser1.Document.GetElementById("Value2").SetAttribute("value", sTemp)
                    If CheckBox1.Checked = True Then
                        WebBrowser1.Document.GetElementById("Remark").SetAttribute("value", "[[SHOW]]" & TextBox2.Text)
                    Else
                        WebBrowser1.Document.GetElementById("Remark").SetAttribute("value", TextBox2.Text)
                    End If
                    If CheckBox2.Checked = True Then
                        WebBrowser1.Document.GetElementById("Comment").SetAttribute("value", "[[SHOW]]" & TextBox4.Text)
                    Else
                        WebBrowser1.Document.GetElementById("Comment").SetAttribute("value", TextBox4.Text)
                    End If
                    WebBrowser1.Document.GetElementById("DOCStatus_NEW").SetAttribute("value", Label11.Text)
                    WebBrowser1.Document.GetElementById("RealName").SetAttribute("value", Form1.TextBox7.Text)
                    ' Position joins Form1.TextBox8 and the attachment list with "^", so the
                    ' attachments are posted with the record.
                    WebBrowser1.Document.GetElementById("Position").SetAttribute("value", Form1.TextBox8.Text & "^" & TextBox67.Text)
                    '-----------
                    DocumentLoadCompleted = False
                    ' The flag is cleared before the click so that the Wait that follows tracks
                    ' the page produced by this submit.
                    WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & iRetry & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."

                    ' The wait grows by EIM_IncrementalStep seconds per pass. With a 10-second
                    ' timeout and a step of 5, the first pass waits 10 s, the second 15 s and the
                    ' third 20 s.
                    Wait((EIM_Connect_Timeout + ((iRetry - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)

                    iRetry = iRetry + 1

                    ' A pass that did not finish reloads the blank form, so the next pass gets
                    ' fresh fields and a fresh ControlledCode. The reload already uses the wait
                    ' length of the next pass. There is no reload after the last allowed pass, so
                    ' the title checked below is the submit result.
                    If iRetry <= EIM_RetryConnection And InStr(1, WebBrowser1.DocumentTitle, "FINISH:") = 0 Then
                        'Load Web URL35
                        DocumentLoadCompleted = False
                        WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL35)
                        Wait((EIM_Connect_Timeout + ((iRetry - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                    End If

                    'Clear Cache
                    DeleteTemporaryInternetFilesAfterNavigate()

                Loop Until iRetry > EIM_RetryConnection Or InStr(1, WebBrowser1.DocumentTitle, "FINISH:") > 0 'FINISH:

                ' An ERROR: title is shown as it is. A FINISH: title is split on "|": part 1 is
                ' shown, and parts 3 to 5 feed Form1.ListView2. Any other title is reported as a
                ' possibly too short timeout.
                If InStr(1, WebBrowser1.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser1.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser1.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(inString(WebBrowser1.DocumentTitle, "|", 1), MsgBoxStyle.Information, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")
                    Dim RowIndex As Integer
                    ' Field 1 of DocDetails is 1-based, so record 3 updates row index 2. That row
                    ' is coloured cyan.
                    RowIndex = inString(DocDetails, "^", 1) * 1 - 1
                    Form1.ListView2.Items.Item(RowIndex).BackColor = Color.Cyan
                    ' For the "SPPX" user, columns 5 and 6 get the name and the first
                    ' space-separated word of part 3. For other users, columns 7 to 11 get the
                    ' chosen status, the name, that word, and parts 4 and 5.
                    If user_public = "SPPX" Then
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(5).Text = Form1.TextBox7.Text
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(6).Text = inString(inString(WebBrowser1.DocumentTitle, "|", 3), " ", 1)
                    Else
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(7).Text = Label11.Text
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(8).Text = Form1.TextBox7.Text
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(9).Text = inString(inString(WebBrowser1.DocumentTitle, "|", 3), " ", 1)
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(10).Text = inString(WebBrowser1.DocumentTitle, "|", 4)
                        Form1.ListView2.Items.Item(RowIndex).SubItems.Item(11).Text = inString(WebBrowser1.DocumentTitle, "|", 5)
                    End If
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    ' The form closes only after a FINISH: title. On ERROR: or a timeout it stays
                    ' open so the user can submit again.
                    Me.Close()
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If

            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If

            '-----------------
        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^'""", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        ' Every path that reaches the end resets the status bar, including the one that has just
        ' called Me.Close.
        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

    ''' <summary>
    ''' Accept, Reject and Pending change only Label11, its colour and which marker label is
    ''' visible. Nothing is sent until Button4 posts Label11 as the new status.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Label11.Text = "Accept"
        Label11.BackColor = Color.PaleGreen
        Label16.Visible = True
        Label17.Visible = False
        Label18.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Label11.Text = "Reject"
        Label11.BackColor = Color.Pink
        Label16.Visible = False
        Label17.Visible = True
        Label18.Visible = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Label11.Text = "Pending"
        Label11.BackColor = Color.PeachPuff
        Label16.Visible = False
        Label17.Visible = False
        Label18.Visible = True
    End Sub

    ''' <summary>
    ''' Passes the status, the layout, the period and the current list to Form12 through shared
    ''' variables. The list has six columns per row and no pins. Form12 is opened modally, and the
    ''' list is rebuilt from text_public if that is non-empty afterwards. A rebuilt row gets its pin
    ''' column from a seventh field in text_public, so earlier pin marks are lost unless that field
    ''' carries them.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Dim i As Integer
        Dim iCount As Integer
        Dim sTemp As String
        task_public = Label11.Text
        page_public = Label10.Text
        work_public = Label7.Text
        idoc_public = ""
        iCount = ListView2.Items.Count()
        For i = 0 To iCount - 1
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(0).Text & ","
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(1).Text & ","
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(2).Text & ","
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(3).Text & ","
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(4).Text & ","
            idoc_public = idoc_public & ListView2.Items.Item(i).SubItems.Item(5).Text & ",;"
        Next i
        Form12.ShowDialog(Me)
        ' text_public is not reset before the dialog here, so its value after the dialog alone
        ' decides whether the rows are replaced.
        If text_public <> "" Then
            ListView2.Items.Clear()
            iCount = maxColumn(text_public, ";")
            For i = 1 To iCount
                sTemp = inString(text_public, ";", i)
                ListView2.Items.Add(inString(sTemp, ",", 1))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 2))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 3))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 4))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 5))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 6))
                ListView2.Items.Item(i - 1).SubItems.Add(inString(sTemp, ",", 7))
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Runs for each completed load of WebBrowser1 and sets the shared flag that is handed to each
    ''' Wait call in Button4.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        'Clear Cache
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    ''' <summary>
    ''' Hands the record to Form10 as a backslash-separated string in data_sender. Its parts are the
    ''' layout, Label15, the period, the value, the six-column period list, and the remark, with
    ''' "[[SHOW]]" restored when CheckBox1 is checked. Every part ends in "\", so there are six
    ''' parts followed by a trailing separator.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim i As Integer
        Dim iCount As Integer
        Dim sTemp As String = ""

        data_sender = ""
        If Label10.Text = "PAGE01" Then
            data_sender = data_sender & "PAGE01" & "\"
        Else
            data_sender = data_sender & "PAGE03" & "\"
        End If
        data_sender = data_sender & Label15.Text & "\"
        data_sender = data_sender & Label7.Text & "\"
        data_sender = data_sender & TextBox1.Text & "\"
        '---
        sTemp = ""
        iCount = ListView2.Items.Count()
        For i = 0 To iCount - 1
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(0).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(1).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(2).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(3).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(4).Text & ","
            sTemp = sTemp & ListView2.Items.Item(i).SubItems.Item(5).Text & ",;"
        Next i
        data_sender = data_sender & sTemp & "\"
        '---
        If CheckBox1.Checked = True Then
            data_sender = data_sender & "[[SHOW]]" & TextBox2.Text & "\"
        Else
            data_sender = data_sender & TextBox2.Text & "\"
        End If
        '---
        Me.Hide()
        ' Any open Form10 is closed first and then shown as a modal dialog. This form stays hidden
        ' meanwhile and closes when Form10 returns.
        Form10.Close()
        Form10.ShowDialog(Me)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks a scanned QR code, which must be exactly 24 characters long. Only the even positions
    ''' are read, and each must be a digit. These 12 digits are mapped to character codes and turned
    ''' into 12 characters, shown as two 6-character codes.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim s As String = ""
        Dim sTemp As String = ""
        Dim sCode As String = ""
        Dim sSubCode As String = ""
        Dim bErr As Boolean = False
        Dim i As Integer
        Dim j As Integer

        s = InputBox("กรุณาสแกน QR Code เพื่อตรวจสอบ", "ข้อความ: QR Code Verification")

        If s = "" Then
            Exit Sub
        End If

        i = Len(s)

        If i = 24 Then
            For j = 1 To i
                ' A digit from 0 to 7 becomes the pair "5d", and 8 or 9 becomes "4d". For example
                ' 3 gives "53" and 9 gives "49". Odd positions are skipped entirely, and a
                ' non-digit stops the loop with an error.
                If j Mod 2 = 0 Then
                    sSubCode = Mid(s, j, 1)
                    If IsNumeric(sSubCode) = True Then
                        If sSubCode * 1 >= 0 And sSubCode * 1 <= 7 Then
                            sTemp = sTemp & "5" & sSubCode
                        Else
                            sTemp = sTemp & "4" & sSubCode
                        End If
                    Else
                        bErr = True
                        Exit For
                    End If
                End If
            Next j

            If bErr = False Then
                For j = 1 To i
                    If j Mod 2 <> 0 Then
                        ' sTemp holds two characters per digit read, 24 in all, and each odd
                        ' position starts a pair. Each pair is passed to Chr as a number, so "53"
                        ' gives "5" and "49" gives "1". In effect every digit d comes out as (d +
                        ' 2) mod 10.
                        sSubCode = Mid(sTemp, j, 2)
                        sCode = sCode & Chr(sSubCode * 1)
                    End If
                Next j
            End If
        Else
            bErr = True
        End If

        ' A wrong length, or a non-digit at an even position, shows Error! for both codes instead
        ' of values.
        If bErr = False Then
            MsgBox("ผลการตรวจสอบ QR Code" & vbCrLf & vbCrLf & "รหัสต้นฉบับ : " & Mid(sCode, 1, 6) & vbCrLf & "รหัสการสุ่ม   : " & Mid(sCode, 7, 6), MsgBoxStyle.Information, "ข้อความ: QR Code Verification")
        Else
            MsgBox("ผลการตรวจสอบ QR Code" & vbCrLf & vbCrLf & "รหัสต้นฉบับ : Error!" & vbCrLf & "รหัสการสุ่ม   : Error!", MsgBoxStyle.Information, "ข้อความ: QR Code Verification")
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        MsgBox("Future!", MsgBoxStyle.Information, "ข้อความ: ดูตาราง")
    End Sub

    ''' <summary>
    ''' Adds a time-stamped standard note to the reviewer comment, taking the date and time from the
    ''' local clock. A lone "-" is replaced; any other text gets the note appended on a new line.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        If TextBox4.Text = "-" Then
            TextBox4.Text = "ณ วันที่ " & Format(Now(), "dd/MM/yyyy") & " เวลา " & Format(Now(), "HH:mm:ss") & " น. ไม่พบข้อมูลจากหน่วยงานที่เกี่ยวข้อง/ไม่ครบ"
        Else
            TextBox4.Text = TextBox4.Text & vbCrLf & "ณ วันที่ " & Format(Now(), "dd/MM/yyyy") & " เวลา " & Format(Now(), "HH:mm:ss") & " น. ไม่พบข้อมูลจากหน่วยงานที่เกี่ยวข้อง/ไม่ครบ"
        End If
    End Sub

    ''' <summary>
    ''' Clears the attachment list on this form only. The cleared list reaches the server with the
    ''' next Button4 submit, through the Position field.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        TextBox67.Text = "-"
        TextBox68.Text = "-"
        ToolTip1.SetToolTip(TextBox68, "คลิ๊กเพื่อเปิดไฟล์: -")
    End Sub

    ''' <summary>
    ''' Lists the attachments one per line by turning the ", " separators, which Button35 writes
    ''' when appending, into line breaks. OK then opens the list; Cancel does nothing.
    ''' </summary>
    Private Sub TextBox68_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox68.MouseClick
        If TextBox67.Text <> "-" Then
            If MsgBox(Replace(TextBox67.Text, ", ", vbCrLf) & vbCrLf & vbCrLf & "ต้องการเปิดเอกสารหรือไม่?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "ข้อความ: ไฟล์สิ่งแนบที่นำส่ง") = MsgBoxResult.Ok Then
                ' The target is URL27_WC followed by the period, Label15 and the whole attachment
                ' list, separated by "/", with "|OTHER" at the end. Form6 is shown modally and
                ' disposed once it closes.
                TargetURL = URL27_WC & "/" & Label7.Text & "/" & Label15.Text & "/" & TextBox67.Text & "|OTHER"
                Form6.ShowDialog(Me) : Form6.Dispose()
            Else
                'Do nothing!
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uploads one attachment through the server form from URL26_XX. It proceeds only while the
    ''' current count is below MaxUploadedFiles and while the period and Label15 pass the character
    ''' check. The user must retype a random four-digit number and then picks the file through the
    ''' page's file control. On a FINISH: title the stored name is added to TextBox67.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        ' Under On Error Resume Next, any statement that raises an error is skipped and execution
        ' continues with the next one.
        On Error Resume Next

        '---
        If maxColumn(TextBox67.Text, ",") >= MaxUploadedFiles Then
            MsgBox("จำกัดจำนวนสูงสุด " & MaxUploadedFiles & " ไฟล์", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            Exit Sub
        End If
        '---

        Dim iErr As Integer = 0

        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

        iErr = iErr + Form8.CheckErrorInput(Label7.Text, True)
        iErr = iErr + Form8.CheckErrorInput(Label15.Text, True)

        If iErr = 0 Then
            '-----------------

            'Load Web URL26_XX
            DocumentLoadCompleted = False
            WebBrowser19.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL26_XX)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

            'Clear Cache
            DeleteTemporaryInternetFilesAfterNavigate()

            ' The title "EIM" identifies the upload form. Any other title is reported as a missing
            ' server address.
            If WebBrowser19.DocumentTitle = "EIM" Then

                Dim iRetry As Integer
                Dim sControlledCode As String

                Randomize()
                ' Int(9999 * Rnd()) gives 0 to 9998, padded to four digits, so 42 shows as "0042".
                ' Randomize seeds the generator from the system timer.
                Dim Card As String = Format(Int((9999 * Rnd()) + 0), "0000")
                Dim PreAnswer As String = ""

                PreAnswer = InputBox("ข้อแนะนำเอกสาร: ไฟล์ PDF | <=200 DPI | ขาว/ดำ" & vbCrLf & _
                                     "กรุณาพิมพ์ตัวเลขที่ปรากฎด้านล่างเพื่อทำการยืนยัน" & vbCrLf & vbCrLf & Card, _
                                     "ข้อความ: ระบบจะทำการนำเข้าสิ่งแนบ")
                ' Only an exact match continues. An empty answer, as on Cancel, returns silently,
                ' any other answer shows a warning first, and both reset the status bar.
                If PreAnswer = Card Then
                    'Continue
                Else
                    If PreAnswer = "" Then
                        'Do nothing!
                    Else
                        MsgBox("เนื่องจากตัวเลขที่พิมพ์มานั้นไม่ถูกต้อง", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                    End If
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                End If

                iRetry = 1
                Do

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & iRetry & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."

                    ' ApprovedCode is computed from the ControlledCode of the page just loaded, in
                    ' the same way as in Button4.
                    sControlledCode = WebBrowser19.Document.GetElementById("ControlledCode").GetAttribute("value")

                    'ALVIVIA_ID
                    WebBrowser19.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(sControlledCode))
                    '-----------
                    WebBrowser19.Document.GetElementById("YearMonth").SetAttribute("value", Label7.Text)
                    ' The vendor field joins Label15 and the fixed word NONE with "+". The
                    ' document type and product are always sent as PAGE01 and EWC, whatever the
                    ' record's layout.
                    WebBrowser19.Document.GetElementById("VendorSymbolAndVandorCode").SetAttribute("value", Label15.Text & "+" & "NONE")
                    WebBrowser19.Document.GetElementById("DocType").SetAttribute("value", "PAGE01")
                    WebBrowser19.Document.GetElementById("Product").SetAttribute("value", "EWC")
                    WebBrowser19.Document.GetElementById("UserName").SetAttribute("value", Form1.TextBox3.Text)
                    '-----------
                    DocumentLoadCompleted = False
                    ' The click opens the page's file chooser. If the input still holds no path
                    ' afterwards, the method returns without submitting.
                    WebBrowser19.Document.GetElementById("AttachFile").InvokeMember("click")

                    If WebBrowser19.Document.GetElementById("AttachFile").GetAttribute("value") = "" Then
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If

                    DocumentLoadCompleted = False
                    WebBrowser19.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & iRetry & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."

                    ' The upload wait is ten times the normal one, so a 10-second timeout on the
                    ' first pass allows 100 seconds.
                    Wait((EIM_Connect_Timeout + ((iRetry - 1) * EIM_IncrementalStep)) * 1000 * 10, DocumentLoadCompleted)

                    ' The loop bound here is 1, so iRetry becomes 2 after the first pass and the
                    ' loop ends after a single upload attempt.
                    iRetry = iRetry + 1

                    If iRetry <= 1 And InStr(1, WebBrowser19.DocumentTitle, "FINISH:") = 0 Then
                        'Load Web URL12
                        DocumentLoadCompleted = False
                        WebBrowser19.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL12)
                        Wait((EIM_Connect_Timeout + ((iRetry - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                    End If

                    'Clear Cache
                    DeleteTemporaryInternetFilesAfterNavigate()

                Loop Until iRetry > 1 Or InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0 'FINISH:

                If InStr(1, WebBrowser19.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser19.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(WebBrowser19.DocumentTitle, MsgBoxStyle.Information, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")
                    If TextBox67.Text = "-" Then
                        ' The eighth space-separated word of the FINISH: title is taken as the
                        ' stored file name. A "-" list is replaced by it; otherwise it is appended
                        ' with ", " and TextBox68 shows the new count.
                        TextBox67.Text = inString(WebBrowser19.DocumentTitle, " ", 8)
                        TextBox68.Text = inString(WebBrowser19.DocumentTitle, " ", 8)
                    Else
                        TextBox67.Text = TextBox67.Text & ", " & inString(WebBrowser19.DocumentTitle, " ", 8)
                        TextBox68.Text = maxColumn(TextBox67.Text, ",") & " ไฟล์"
                    End If
                    ToolTip1.SetToolTip(TextBox68, "คลิ๊กเพื่อเปิดไฟล์: " & TextBox67.Text)
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If

            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If

            '-----------------
        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

    ''' <summary>
    ''' Does the same for WebBrowser19 as the WebBrowser1 handler does. Both set the one shared
    ''' DocumentLoadCompleted flag, which is what Button35's Wait calls receive.
    ''' </summary>
    Private Sub WebBrowser19_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser19.DocumentCompleted
        'Clear Cache
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub
End Class
