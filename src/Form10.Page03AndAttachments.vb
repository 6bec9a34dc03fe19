' Collects meter and schedule details, joins them into one pipe-delimited record, and submits it
' by filling and clicking fields on a page loaded in an embedded WebBrowser; a second path uploads
' attachment files the same way. Each network step clears the shared DocumentLoadCompleted flag,
' navigates or clicks, and calls Wait with a millisecond timeout; the DocumentCompleted handlers
' set that flag. The outcome is read from the page title: ERROR:, FINISH:, or neither, which is
' reported as a timeout. Link labels open Form12 modally through public variables and rebuild
' ListBox1 or ListBox2 from its reply, and ListBox2's entries go into the submitted record.
' Attachment names gather in TextBox67, with "-" meaning none.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class Form10
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TextBox7, ComboBox13, ComboBox14 and TextBox9 are among the inputs Button6 validates and
    ''' writes into the submitted record.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Validates six inputs, checks that the form page is reachable, asks for two confirmations,
    ''' then submits the record with retries. The submission ends with the result page's title shown
    ''' to the user.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim EmptyError As Integer = 0
        Dim Data As String = ""
        ' The yellow status is reset to black "-" at the end of the handler and again before each
        ' early Exit Sub, because those exits skip the reset at the bottom.
        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

        ' Each check result is added to EmptyError, so a nonzero result from any of the six fields
        ' blocks submission and leads to the message at the bottom that lists the disallowed
        ' characters.
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(ComboBox14.Text, True)
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(ComboBox13.Text, True)
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(TextBox9.Text, True)
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(TextBox7.Text, True)
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(TextBox3.Text, True)
        EmptyError = EmptyError + Form1.CheckErrorInputOracle(TextBox4.Text, True)

        If EmptyError = 0 Then

            Dim Row As Integer
            Dim i As Integer

            ' The flag is cleared before navigating so that a True left by an earlier page load is
            ' not taken as this page having finished.
            DocumentLoadCompleted = False
            WebBrowser10.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL33)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
            DeleteTemporaryInternetFilesAfterNavigate()

            ' The title "EWC" is treated as proof that the form page loaded; any other title,
            ' including one from a timed-out load, gives the server-address warning instead.
            If WebBrowser10.DocumentTitle = "EWC" Then

                If MsgBox("คุณแน่ใจหรือไม่?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "ข้อความ: ระบบจะทำการบันทึกข้อมูล EGAT Web Confirm") = MsgBoxResult.Cancel Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                Else
                    ' A second, typed confirmation. Only the exact text YES continues; Cancel
                    ' returns an empty string and exits like any other text.
                    If InputBox("กรุณาพิมพ์: YES", "ข้อความ: ยืนยันเพื่อการดำเนินการต่อไป") = "YES" Then
                    Else
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If
                End If

                ' เลขที่สัญญาหรือใบตกลงซือขาย
                Data = Data & "PPASPP|"

                ' ประจำงวด ปี-เดือน
                Data = Data & ComboBox14.Text & "|"

                ' แบบแผนการบำรุงรักษาเชิงป้องกัน
                Data = Data & ComboBox13.Text & "|"

                ' The fields are joined with "|" in a fixed order, so adding or removing any field
                ' shifts the position of every later one.
                Data = Data & "3|"

                ' เลขที่ใบจ่าย AP (ถ้ามี)
                Data = Data & "-|"

                ' เลขประจำตัวผู้เสียภาษี (ถ้ามี)
                Data = Data & "-|"

                ' รายการมาตรวัดชุดหลัก
                Data = Data & TextBox9.Text & "|"

                ' เตรียมตัวแปรสำหรับข้อมูลมาตรวัดที่มาสุ่มตรวจ
                For Row = 1 To ListBox2.Items.Count
                    ' Items are appended with no separator. LinkLabel4 stores each entry with a
                    ' trailing ";" and adds a blank last item, so entries "A;" and "B;" plus the
                    ' blank add "A;B;" to the record.
                    Data = Data & ListBox2.Items(Row - 1)
                Next Row

                ' รายการมาตรวัดชุดรอง - แยก
                Data = Data & "|"

                ' รายการมาตรวัดชุดรอง - เลขที่
                If CheckBox2.Checked = True Then
                    ' When CheckBox2 is ticked, the marker [[SHOW]] is put directly in front of
                    ' the TextBox7 value within the same field.
                    Data = Data & "[[SHOW]]" & TextBox7.Text & "|"
                Else
                    Data = Data & TextBox7.Text & "|"
                End If

                ' ปี-เลขเรียง
                Data = Data & TextBox3.Text & ";" & TextBox4.Text

                ' i counts attempts from 1. The loop ends once i passes EIM_RetryConnection or the
                ' page title contains FINISH:.
                i = 1
                Do

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย กฟผ."

                    Dim ControlledCode As String

                    ' ControlledCode is read again on every pass because the page is reloaded
                    ' between attempts. ApprovedCode must be derived from the code on the page
                    ' that is actually submitted. A reload that brought no form ends the attempts.
                    If WebBrowser10.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                    ControlledCode = WebBrowser10.Document.GetElementById("ControlledCode").GetAttribute("value")
                    WebBrowser10.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))

                    ' SPPSymbol receives the same ComboBox14 value that forms the second field of
                    ' Data.
                    WebBrowser10.Document.GetElementById("SPPSymbol").SetAttribute("value", ComboBox14.Text)

                    ' Insert the input data to the web page
                    WebBrowser10.Document.GetElementById("DataDetails").SetAttribute("value", Data)

                    ' The flag is cleared before clicking Submit so that Wait below only ends
                    ' early for the response page.
                    DocumentLoadCompleted = False
                    WebBrowser10.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย กฟผ."
                    ' The timeout grows with each attempt. With EIM_Connect_Timeout 30 and
                    ' EIM_IncrementalStep 10, attempt 1 waits 30000 ms and attempt 2 waits 40000
                    ' ms.
                    Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)

                    i = i + 1

                    ' The form is reloaded only when another attempt remains and no FINISH: page
                    ' arrived. A successful response page is therefore kept for the title checks
                    ' after the loop. The reload uses the already incremented i, so after attempt
                    ' 1 it also waits (30+10)*1000 ms in the example above.
                    If i <= EIM_RetryConnection And InStr(1, WebBrowser10.DocumentTitle, "FINISH:") = 0 Then
                        DocumentLoadCompleted = False
                        WebBrowser10.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL33)
                        Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    End If

                    DeleteTemporaryInternetFilesAfterNavigate()
                Loop Until i > EIM_RetryConnection Or InStr(1, WebBrowser10.DocumentTitle, "FINISH:") > 0

                ' ERROR: is tested before FINISH:. A title with neither means no reply was
                ' recognised within the allowed attempts.
                If InStr(1, WebBrowser10.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser10.DocumentTitle, vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser10.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(WebBrowser10.DocumentTitle, vbOKOnly + vbInformation, "ข้อความ: แจ้งจากเครื่องแม่ข่าย กฟผ.")
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    ' The form closes only on success. The lines after the If still run and reset
                    ' Form1's status label.
                    Me.Close()
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If

            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย กฟผ.'", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If

        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^'""", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"

    End Sub

    ''' <summary>
    ''' WebBrowser1, WebBrowser10 and WebBrowser19 all set the one DocumentLoadCompleted flag, so
    ''' only one navigation should be waited on at a time.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    Private Sub WebBrowser10_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser10.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    ''' <summary>
    ''' Shows a fixed help text for the meter-target field; it does not change form state.
    ''' </summary>
    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        Dim TargetNOTE As String = ""
        TargetNOTE = TargetNOTE & "Main = มาตรวัดชุดหลัก" & vbCrLf
        TargetNOTE = TargetNOTE & "Back = มาตรวัดชุดรอง" & vbCrLf
        TargetNOTE = TargetNOTE & "UMMs = มาตรวัดชุดสอบ" & vbCrLf
        TargetNOTE = TargetNOTE & "[ หรือระบุเลขที่มาตรวัด ]"
        MsgBox(TargetNOTE, vbOKOnly + vbInformation, "หมายเหตุ: มาตรวัด")
    End Sub

    Private Sub LinkLabel10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        Dim TargetNOTE As String = ""
        TargetNOTE = TargetNOTE & "ปรับแต่ง = การทดสอบมาตรวัด" & vbCrLf
        TargetNOTE = TargetNOTE & "-ใช้ Back" & vbCrLf
        TargetNOTE = TargetNOTE & "ผิดปกติ = พบปัญหากับมาตรวัด" & vbCrLf
        TargetNOTE = TargetNOTE & "-ใช้ Main" & vbCrLf
        TargetNOTE = TargetNOTE & "-ใช้ Back" & vbCrLf
        TargetNOTE = TargetNOTE & "-ใช้ Zero" & vbCrLf
        TargetNOTE = TargetNOTE & "อื่นๆ = พบปัญหาทางปฏิบัติอื่นๆ"
        MsgBox(TargetNOTE, vbOKOnly + vbInformation, "หมายเหตุ: เหตุการณ์")
    End Sub

    ''' <summary>
    ''' Lists the single-letter event codes accepted by the event field.
    ''' </summary>
    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        Dim TargetNOTE As String = ""
        TargetNOTE = TargetNOTE & "M = Maintenance (ซ่อมที่แจ้ง)" & vbCrLf
        TargetNOTE = TargetNOTE & "E = Emergency (ลดการผลิต)" & vbCrLf
        TargetNOTE = TargetNOTE & "D = Disconnect (ตัดเชื่อมโยง)" & vbCrLf
        TargetNOTE = TargetNOTE & "S = Start up (เริ่มเดินเครื่อง)" & vbCrLf
        TargetNOTE = TargetNOTE & "O = Others (เหตุสุดวิสัย กฟผ.)"
        MsgBox(TargetNOTE, vbOKOnly + vbInformation, "หมายเหตุ: เหตุการณ์")
    End Sub

    Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        Dim TargetNOTE As String = ""
        TargetNOTE = TargetNOTE & "DDTT = ทุกวันระหว่างเวลา" & vbCrLf
        TargetNOTE = TargetNOTE & "DTDT = ระหว่างวันเวลา"
        MsgBox(TargetNOTE, vbOKOnly + vbInformation, "หมายเหตุ: แบบแผน")
    End Sub

    ''' <summary>
    ''' Sends ListBox1's current entries to Form12 as one concatenated string and rebuilds ListBox1
    ''' from its reply. It needs ComboBox2 to have a value, which is passed on as work_public.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' ตรวจสอบแบบแผน
        If ComboBox2.Text = "" Then
            MsgBox("ยังไม่ได้เลือก 'ประจำงวด ปี-เดือน'", vbOKOnly + vbInformation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        Else

            Dim MaxData, Position As Integer
            Dim TargetString As String

            idoc_public = ""
            MaxData = ListBox1.Items.Count()
            For Position = 1 To MaxData
                idoc_public = idoc_public & ListBox1.Items(Position - 1)
            Next Position

            task_public = "Waiting"
            ' user_public is saved and set to "SPPX" only while Form12 is open, then restored, so
            ' other readers of user_public see the value it had before.
            Dim UserPublic As String = user_public
            user_public = "SPPX"
            page_public = "PAGE01"
            work_public = ComboBox2.Text

            ' ShowDialog blocks until Form12 closes; text_public is read only after that.
            Form12.ShowDialog(Me)
            user_public = UserPublic

            ' An empty reply leaves ListBox1 as it was. Otherwise each non-empty field of
            ' text_public split on ";" is re-added with its ";", so a reply yielding A and B
            ' becomes "A;", "B;" and a selected blank last item.
            If text_public <> "" Then
                ListBox1.Items.Clear()
                MaxData = maxColumn(text_public, ";")
                For Position = 1 To MaxData
                    TargetString = inString(text_public, ";", Position)
                    If TargetString <> "" Then
                        ListBox1.Items.Add(TargetString & ";")
                    End If
                Next Position
                ListBox1.Items.Add("") : ListBox1.SelectedIndex = ListBox1.Items.Count - 1
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same exchange with Form12 as LinkLabel3, but for ListBox2, page "PAGE03" and ComboBox13. The
    ''' list it rebuilds is the one Button6 concatenates into the record.
    ''' </summary>
    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' ตรวจสอบแบบแผน
        If ComboBox13.Text = "" Then
            MsgBox("ยังไม่ได้เลือก 'ประจำงวด ปี-เดือน'", vbOKOnly + vbInformation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        Else

            Dim MaxData, Position As Integer
            Dim TargetString As String

            idoc_public = ""
            MaxData = ListBox2.Items.Count()
            For Position = 1 To MaxData
                idoc_public = idoc_public & ListBox2.Items(Position - 1)
            Next Position

            task_public = "Waiting"
            Dim UserPublic As String = user_public
            user_public = "SPPX"
            page_public = "PAGE03"
            work_public = ComboBox13.Text

            Form12.ShowDialog(Me)
            user_public = UserPublic

            If text_public <> "" Then
                ListBox2.Items.Clear()
                MaxData = maxColumn(text_public, ";")
                For Position = 1 To MaxData
                    TargetString = inString(text_public, ";", Position)
                    If TargetString <> "" Then
                        ListBox2.Items.Add(TargetString & ";")
                    End If
                Next Position
                ListBox2.Items.Add("") : ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            End If

        End If
    End Sub

    Private Sub LinkLabel14_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
        MsgBox("Future!", vbOKOnly + vbInformation, "ข้อความ: ดูตาราง")
    End Sub

    Private Sub LinkLabel13_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        MsgBox("Future!", vbOKOnly + vbInformation, "ข้อความ: ดูตาราง")
    End Sub

    ''' <summary>
    ''' Clears the attachment list. "-" is the empty marker that TextBox68_MouseClick and Button35
    ''' test for.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        TextBox67.Text = "-"
        TextBox68.Text = "-"
        ToolTip1.SetToolTip(TextBox68, "คลิ๊กเพื่อเปิดไฟล์: " & "-")
    End Sub

    ''' <summary>
    ''' Lists the uploaded file names one per line by turning each ", " into a line break. On OK it
    ''' opens them in Form6 through TargetURL. It does nothing while TextBox67 is "-".
    ''' </summary>
    Private Sub TextBox68_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox68.MouseClick
        If TextBox67.Text <> "-" Then
            Dim UploadedFiles As String = ""
            UploadedFiles = Replace(TextBox67.Text, ", ", vbCrLf) & vbCrLf & vbCrLf & "ต้องการเปิดเอกสารหรือไม่?"
            Dim Result As MsgBoxResult = MsgBox(UploadedFiles, vbOKCancel + vbInformation, "ข้อความ: ไฟล์สิ่งแนบที่นำส่ง")
            If Result = vbOK Then
                ' TargetURL is built as URL27_WC/year-month/station/file names followed by
                ' "|OTHER". Form6 is shown modally and disposed once closed.
                TargetURL = URL27_WC & "/" & ComboBox2.Text & "/" & ComboBox1.Text & "/" & TextBox67.Text & "|OTHER"
                Form6.ShowDialog(Me) : Form6.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uploads one attachment. It checks the current file count limit and the two inputs, loads the
    ''' upload page, and asks the user to retype a random number. It then fills hidden fields, lets
    ''' the user pick a file and submits it, adding the returned name to TextBox67.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        ' With On Error Resume Next, any runtime error in this handler moves on to the next
        ' statement instead of stopping it.
        On Error Resume Next
        ' The limit is checked before anything else, so once MaxUploadedFiles is reached nothing
        ' is sent.
        If maxColumn(TextBox67.Text, ",") >= MaxUploadedFiles Then
            MsgBox("จำกัดจำนวนสูงสุด " & MaxUploadedFiles & " ไฟล์", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            Exit Sub
        End If

        Dim EmptyError As Integer = 0

        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

        EmptyError = EmptyError + Form8.CheckErrorInput(ComboBox1.Text, True)
        EmptyError = EmptyError + Form8.CheckErrorInput(ComboBox2.Text, True)

        If EmptyError = 0 Then

            DocumentLoadCompleted = False
            WebBrowser19.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL26_XX)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
            DeleteTemporaryInternetFilesAfterNavigate()

            ' The title "EIM" marks the upload page as loaded; otherwise the server-address
            ' warning is shown.
            If WebBrowser19.DocumentTitle = "EIM" Then

                Dim i As Integer
                Dim ControlledCode, UploadedFiles As String

                Dim RandomDocNumber As String
                Randomize()
                ' Rnd is in [0,1), so Int(9999*Rnd) is 0 to 9998, and Format pads it to four
                ' digits, for example 42 becomes "0042".
                RandomDocNumber = Format(CInt(Int((9999 * Rnd()) + 0)), "0000")

                ' ยืนยัน
                UploadedFiles = ""
                UploadedFiles = InputBox("ข้อแนะนำเอกสาร: ไฟล์ PDF | <=200 DPI | ขาว/ดำ" & vbCrLf & "กรุณาพิมพ์ตัวเลขที่ปรากฎด้านล่างเพื่อทำการยืนยัน" & vbCrLf & vbCrLf & RandomDocNumber, "ข้อความ: ระบบจะทำการนำเข้าสิ่งแนบ")
                ' A matching number continues. An empty reply, as from Cancel, exits quietly. Any
                ' other text warns and exits.
                If UploadedFiles = RandomDocNumber Then
                ElseIf UploadedFiles = "" Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                Else
                    MsgBox("เนื่องจากตัวเลขที่พิมพ์มานั้นไม่ถูกต้อง", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                End If

                i = 1
                Do

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย กฟผ."

                    ControlledCode = WebBrowser19.Document.GetElementById("ControlledCode").GetAttribute("value")
                    WebBrowser19.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))

                    ' ระบุปี-เดือน
                    WebBrowser19.Document.GetElementById("YearMonth").SetAttribute("value", ComboBox2.Text)

                    ' ระบุสัญญลักษณ์สถานี/ศูนย์
                    WebBrowser19.Document.GetElementById("VendorSymbolAndVandorCode").SetAttribute("value", ComboBox1.Text & "+" & "NONE")

                    ' ระบุชุดข้อมูล (ภต.)
                    WebBrowser19.Document.GetElementById("DocType").SetAttribute("value", "PAGE01")

                    ' ระบุชุดข้อมูล (กรุ๊ป)
                    WebBrowser19.Document.GetElementById("Product").SetAttribute("value", "EWC")

                    ' ระบุชื่อผู้บันทึกข้อมูล
                    WebBrowser19.Document.GetElementById("UserName").SetAttribute("value", Form1.TextBox3.Text)

                    ' คลิกปุ่มค้นหา
                    DocumentLoadCompleted = False
                    ' Clicking AttachFile lets the user choose a file. An empty value afterwards
                    ' is treated as no file chosen and ends the handler.
                    WebBrowser19.Document.GetElementById("AttachFile").InvokeMember("click")

                    ' Notes: วิธีนี้เลือกไฟล์แล้ว
                    If WebBrowser19.Document.GetElementById("AttachFile").GetAttribute("value") = "" Then
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If

                    ' คลิกปุ่มเพิ่มเอกสาร
                    DocumentLoadCompleted = False
                    WebBrowser19.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย กฟผ."
                    ' The upload wait is ten times the normal timeout: with EIM_Connect_Timeout 30
                    ' and i 1 that is 300000 ms.
                    Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000 * 10, DocumentLoadCompleted)

                    i = i + 1

                    If i <= 1 And InStr(1, WebBrowser19.DocumentTitle, "FINISH:") = 0 Then
                        DocumentLoadCompleted = False
                        WebBrowser19.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL12)
                        Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    End If

                    DeleteTemporaryInternetFilesAfterNavigate()
                Loop Until i > 1 Or InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0

                If InStr(1, WebBrowser19.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser19.DocumentTitle, vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(WebBrowser19.DocumentTitle, vbOKOnly + vbInformation, "ข้อความ: แจ้งจากเครื่องแม่ข่าย กฟผ.")
                    ' The first upload replaces "-" with the returned name in both boxes. Later
                    ' uploads append ", name" to TextBox67, and TextBox68 shows the maxColumn
                    ' count with the word for files. The name is inString's position-8 field of
                    ' the FINISH: title split on spaces.
                    If TextBox67.Text = "-" Then
                        TextBox67.Text = inString(WebBrowser19.DocumentTitle, " ", 8)
                        TextBox68.Text = inString(WebBrowser19.DocumentTitle, " ", 8)
                    Else
                        TextBox67.Text = TextBox67.Text & ", " & inString(WebBrowser19.DocumentTitle, " ", 8)
                        TextBox68.Text = maxColumn(TextBox67.Text, ",") & " ไฟล์"
                    End If
                    ' The tooltip always shows the full comma-separated list, even when TextBox68
                    ' only shows a count.
                    ToolTip1.SetToolTip(TextBox68, "คลิ๊กเพื่อเปิดไฟล์: " & TextBox67.Text)
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If

            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย กฟผ.'", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If

        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^", vbOKOnly + vbExclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"

    End Sub

    ''' <summary>
    ''' Like the other DocumentCompleted handlers, this one sets the shared flag that Button35's
    ''' Wait calls rely on.
    ''' </summary>
    Private Sub WebBrowser19_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser19.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

End Class
