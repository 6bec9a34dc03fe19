''' <summary>
''' Shows the ';'-separated entries in idoc_public one per line for viewing or editing, and Button4
''' checks the edited text and returns it through text_public. Load fills TextBox1, clears
''' text_public, and uses mode_public, task_public and user_public to decide whether editing and
''' Button4 are available. Button4_Click checks each entry against the day count of the month in
''' work_public and against field rules that depend on page_public. The link label's format help
''' uses the same page split. Only a run in which every entry passes writes text_public and closes
''' the form.
''' </summary>
Public Class Form12

    Private Sub Form12_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim itmp, iCount As Integer
        ' maxColumn sets the loop bound, and each field is written back with its ';' and a line
        ' break, so the box shows one entry per line.
        iCount = maxColumn(idoc_public, ";")
        TextBox1.Text = ""
        For itmp = 1 To iCount
            TextBox1.Text = TextBox1.Text & inString(idoc_public, ";", itmp) & ";" & vbNewLine
        Next itmp
        TextBox1.SelectionStart = 0
        ' Cleared on load, so if the form closes without a passing Button4 run, text_public stays
        ' empty.
        text_public = ""

        ' Editing is allowed only when the mode is not 'รายละเอียด', the task is Waiting and the
        ' user is SPPX; every other combination opens read-only with Button4 disabled.
        If mode_public = "รายละเอียด" Then
            TextBox1.ReadOnly = True
            Button4.Enabled = False
        Else
            If task_public = "Waiting" And user_public = "SPPX" Then
                TextBox1.ReadOnly = False
                Button4.Enabled = True
            Else
                TextBox1.ReadOnly = True
                Button4.Enabled = False
            End If
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The help text for each page lists the same formats and allowed values that Button4_Click
        ' enforces for that page.
        If page_public = "PAGE01" Then
            MsgBox("รูปแบบ: dd,HH.mm,dd,HH.mm,มาตรวัด,เหตุการณ์,;" & vbNewLine & vbNewLine & _
                   "มาตรวัด = [ Main | Back | UMMs | เลขที่มาตรวัด ]" & vbNewLine & _
                   "เหตุการณ์ = [ ปรับแต่ง | ผิดปกติ-ใช้ Main | ผิดปกติ-ใช้ Back | ผิดปกติ-ใช้ Zero | อื่นๆ ]", MsgBoxStyle.Information, "ข้อความ: รายการที่ ")
        Else
            MsgBox("รูปแบบ: dd,HH.mm,dd,HH.mm,เหตุการณ์,แบบแผน,;" & vbNewLine & vbNewLine & _
                   "เหตุการณ์ = [ M | E | D | S | O ]" & vbNewLine & _
                   "แบบแผน = [ DDTT | DTDT ]", MsgBoxStyle.Information, "ข้อความ: รายการที่ ")
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim mtmp As String
        Dim iCount, itmp, iMonth, iYear, iDayPerMonth As Integer
        Dim sTot, sRet, serr As String
        Dim sd1, sh1, sd2, sh2, sdtls, sdta As String
        sTot = "" : serr = "" : sRet = "" : iDayPerMonth = 0
        sd1 = "" : sh1 = "" : sd2 = "" : sh2 = "" : sdtls = "" : sdta = ""
        ' The first '-' field less 543 is the year used for the February leap test. The second
        ' field is the month. A month outside 1-12 leaves iDayPerMonth at 0, so every day check
        ' fails.
        iYear = inString(work_public, "-", 1) * 1 - 543 : iMonth = inString(work_public, "-", 2) * 1
        ' Maps the month to its day count; February gets 29 when the year divides by 4, for
        ' example 2567 - 543 = 2024 gives 29.
        Select Case iMonth
            Case 1 : iDayPerMonth = 31
            Case 2
                If (iYear Mod 4) = 0 Then
                    iDayPerMonth = 29
                Else
                    iDayPerMonth = 28
                End If
            Case 3 : iDayPerMonth = 31
            Case 4 : iDayPerMonth = 30
            Case 5 : iDayPerMonth = 31
            Case 6 : iDayPerMonth = 30
            Case 7 : iDayPerMonth = 31
            Case 8 : iDayPerMonth = 31
            Case 9 : iDayPerMonth = 30
            Case 10 : iDayPerMonth = 31
            Case 11 : iDayPerMonth = 30
            Case 12 : iDayPerMonth = 31
        End Select
        ' Entries are split on ';' only, so line breaks typed in the box (CR LF, or LF alone) are
        ' dropped here.
        sRet = Replace(Replace(TextBox1.Text, vbCr, ""), vbLf, "")
        iCount = maxColumn(sRet, ";")
        text_public = ""
        ' Entries are checked in order and the loop stops at the first one with an error; empty
        ' entries from ';;' or a trailing ';' are skipped.
        For itmp = 1 To iCount
            mtmp = inString(sRet, ";", itmp) & ";"
            If mtmp <> ";" Then
                ' An entry must end with ',;', so a comma after field 6 is required.
                If Mid(mtmp, Len(mtmp) - 1) <> ",;" Then
                    serr = "รูปแบบไม่ถูกต้อง"
                Else
                    ' Drops the ';' but keeps the trailing comma, and in that form the entry must
                    ' give maxColumn 6.
                    mtmp = Mid(mtmp, 1, Len(mtmp) - 1)
                    If InStr(1, mtmp, ",") = 0 Or maxColumn(mtmp, ",") <> 6 Then
                        serr = "รูปแบบไม่ถูกต้อง"
                    Else
                        sd1 = inString(mtmp, ",", 1)
                        sh1 = inString(mtmp, ",", 2)
                        sd2 = inString(mtmp, ",", 3)
                        sh2 = inString(mtmp, ",", 4)
                        sdtls = inString(mtmp, ",", 5)
                        sdta = inString(mtmp, ",", 6)
                    
                        ' Day fields must be two digits from 01 up to the month's day count, so 31
                        ' fails in a 30-day month.
                        If Len(sd1) <> 2 Then
                            serr = "ข้อมูล #1 ไม่ถูกต้อง"
                        Else
                            If Not IsNumeric(sd1) Then
                                serr = "ข้อมูล #1 ไม่ถูกต้อง"
                            Else
                                If (sd1 * 1) < 1 Or (sd1 * 1) > iDayPerMonth Then
                                    serr = "ข้อมูล #1 ไม่ถูกต้อง"
                                End If
                            End If
                        End If

                        ' Time fields are HH.mm or HH:mm. Hours 00 to 24 pass, and the minutes
                        ' must appear in '00|15|30|45', which for two numeric characters allows
                        ' only quarter hours.
                        If Len(sh1) <> 5 Then
                            serr = "ข้อมูล #2 ไม่ถูกต้อง"
                        Else
                            If Not (IsNumeric(Mid(sh1, 1, 2)) And (Mid(sh1, 3, 1) = "." Or _
                                                                    Mid(sh1, 3, 1) = ":") And _
                                                                    IsNumeric(Mid(sh1, 4, 2))) Then
                                serr = "ข้อมูล #2 ไม่ถูกต้อง"
                            Else
                                If (Mid(sh1, 1, 2) * 1) < 0 _
                                Or (Mid(sh1, 1, 2) * 1) > 24 _
                                Or InStr(1, "00|15|30|45", Mid(sh1, 4, 2)) = 0 Then
                                    serr = "ข้อมูล #2 ไม่ถูกต้อง"
                                End If
                            End If
                        End If

                        If Len(sd2) <> 2 Then
                            serr = "ข้อมูล #3 ไม่ถูกต้อง"
                        Else
                            If Not IsNumeric(sd2) Then
                                serr = "ข้อมูล #3 ไม่ถูกต้อง"
                            Else
                                If (sd2 * 1) < 1 Or (sd2 * 1) > iDayPerMonth Then
                                    serr = "ข้อมูล #3 ไม่ถูกต้อง"
                                End If
                            End If
                        End If

                        If Len(sh2) <> 5 Then
                            serr = "ข้อมูล #4 ไม่ถูกต้อง"
                        Else
                            If Not (IsNumeric(Mid(sh2, 1, 2)) And (Mid(sh2, 3, 1) = "." Or _
                                                                    Mid(sh2, 3, 1) = ":") And _
                                                                    IsNumeric(Mid(sh2, 4, 2))) Then
                                serr = "ข้อมูล #4 ไม่ถูกต้อง"
                            Else
                                If (Mid(sh2, 1, 2) * 1) < 0 _
                                Or (Mid(sh2, 1, 2) * 1) > 24 _
                                Or InStr(1, "00|15|30|45", Mid(sh2, 4, 2)) = 0 Then
                                    serr = "ข้อมูล #4 ไม่ถูกต้อง"
                                End If
                            End If
                        End If

                        ' Field checks keep running after a failure and each later one overwrites
                        ' serr, so the message names the last failing field of the entry. The
                        ' order check runs only when all four fields pass.
                        If serr = "" Then
                            ' Start and end are compared as minutes built from day, hour and
                            ' minute. 05,08.00 is 5*1440+480 = 7680 and 05,17.30 is 7200+1050 =
                            ' 8250, so that pair passes; equal or reversed times fail.
                            If (sd1 * 24 * 60 + Mid(sh1, 1, 2) * 60 + Mid(sh1, 4, 2) * 1) >= (sd2 * 24 * 60 + Mid(sh2, 1, 2) * 60 + Mid(sh2, 4, 2) * 1) Then
                                serr = "ข้อมูล #1 - #4 ไม่ถูกต้อง"
                            End If
                        End If

                        ' On PAGE01, field 5 only has to be non-empty and field 6 must be one of
                        ' the listed event words. On other pages, field 5 must be M, E, D, S or O
                        ' and field 6 must be DDTT or DTDT. Array.IndexOf needs an exact match, so
                        ' case and spaces count.
                        If page_public = "PAGE01" Then
                            If sdtls = "" Then
                                serr = "ข้อมูล #5 ไม่ถูกต้อง"
                            End If
                            If Array.IndexOf(Split("ปรับแต่ง|ผิดปกติ-ใช้ Main|ผิดปกติ-ใช้ Back|ผิดปกติ-ใช้ Zero|อื่นๆ", "|"), sdta) < 0 Then
                                serr = "ข้อมูล #6 ไม่ถูกต้อง"
                            End If
                        Else
                            If Array.IndexOf(Split("M|E|D|S|O", "|"), sdtls) < 0 Then
                                serr = "ข้อมูล #5 ไม่ถูกต้อง"
                            End If
                            If Array.IndexOf(Split("DDTT|DTDT", "|"), sdta) < 0 Then
                                serr = "ข้อมูล #6 ไม่ถูกต้อง"
                            End If
                        End If

                    End If
                End If
                If serr <> "" Then
                    Exit For
                Else
                    ' A passing entry is added with its ',' ending and a ';', without line breaks.
                    sTot = sTot & mtmp & ";"
                End If
            End If
        Next itmp

        ' text_public is set and the form closed only when no entry failed; otherwise the warning
        ' shows and the edits stay in the box.
        If serr = "" Then
            text_public = sTot
            Me.Close()
        Else
            MsgBox("ตรวจพบ" & serr, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If
    End Sub

End Class
