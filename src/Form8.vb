' Shows one record, held as ^-separated fields in DocDetails, for editing, and sends eight edited
' fields back to the server by filling and submitting a web form loaded in WebBrowser18. Load
' fills the boxes from numbered fields. Button1 validates the eight editable boxes with
' CheckErrorInput, checks that the server page answers with the title EIM, asks twice for
' confirmation, then submits the form and retries by reloading the page. The DocumentLoadCompleted
' flag is shared with the DocumentCompleted handler: it is cleared before each navigation or
' submit, set when a page finishes, and handed to Wait. On success the record's row in Form1's
' list turns pink and the form closes.
Imports System.Windows.Forms

Public Class Form8
    ''' <summary>
    ''' Returns only the first rule broken, checked in this order: empty (only when DetectEmpty is
    ''' True), tab, \, |, ^. For example, "a\b|c" gives 3, not 4. These characters are refused
    ''' because ^ separates the fields that are sent.
    ''' </summary>
    Public Function CheckErrorInput(ByVal InputString As String, ByVal DetectEmpty As Boolean) As Integer
        ' Stays 0 when no rule is broken, so callers can add several results and test the sum
        ' against 0.
        Dim ErrorCode As Integer = 0
        'NG Code: 0=ไม่พบความผิดพลาดใดๆ / 1=ห้ามมีค่าว่าง / 2=ห้ามมีแท็ป / 3=ห้ามมี \ / 4=ห้ามมี | / 5=ห้ามมี ^
        If DetectEmpty AndAlso InputString = "" Then
            ErrorCode = 1
        ElseIf InStr(1, InputString, vbTab) > 0 Then
            ErrorCode = 2
        ElseIf InStr(1, InputString, "\") > 0 Then
            ErrorCode = 3
        ElseIf InStr(1, InputString, "|") > 0 Then
            ErrorCode = 4
        ElseIf InStr(1, InputString, "^") > 0 Then
            ErrorCode = 5
        End If
        Return ErrorCode
    End Function
    Private Sub Form8_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Field 1 identifies the record in the caption, and Button1 later uses it as a row number.
        ' Field 30 supplies the unit shown in all four amount labels.
        Me.Text = "แก้ไขข้อมูล #" & inString(DocDetails, "^", 1)
        Label8.Text = "จำนวนเงินค่าสินค้า (" & inString(DocDetails, "^", 30) & ")"
        Label10.Text = "จำนวนเงินค่า VAT (" & inString(DocDetails, "^", 30) & ")"
        Label11.Text = "จำนวนเงินรวม VAT (" & inString(DocDetails, "^", 30) & ")"
        Label21.Text = "จำนวนเงินที่ตรวจได้ (" & inString(DocDetails, "^", 30) & ")"
        ' Each box N shows field N+1 up to TextBox17. From TextBox18 on, the boxes are not in
        ' field order, so check the field number here before moving a box.
        TextBox1.Text = inString(DocDetails, "^", 2)
        TextBox2.Text = inString(DocDetails, "^", 3)
        TextBox3.Text = inString(DocDetails, "^", 4)
        TextBox4.Text = inString(DocDetails, "^", 5)
        TextBox5.Text = inString(DocDetails, "^", 6)
        TextBox6.Text = inString(DocDetails, "^", 7)
        TextBox7.Text = inString(DocDetails, "^", 8)
        TextBox8.Text = inString(DocDetails, "^", 9)
        TextBox9.Text = inString(DocDetails, "^", 10)
        TextBox10.Text = inString(DocDetails, "^", 11)
        TextBox11.Text = inString(DocDetails, "^", 12)
        TextBox12.Text = inString(DocDetails, "^", 13)
        TextBox13.Text = inString(DocDetails, "^", 14)
        TextBox14.Text = inString(DocDetails, "^", 15)
        TextBox15.Text = inString(DocDetails, "^", 16)
        TextBox16.Text = inString(DocDetails, "^", 17)
        TextBox17.Text = inString(DocDetails, "^", 18)
        TextBox20.Text = inString(DocDetails, "^", 21)
        TextBox18.Text = inString(DocDetails, "^", 19)
        TextBox19.Text = inString(DocDetails, "^", 20)
        TextBox23.Text = inString(DocDetails, "^", 24)
        TextBox22.Text = inString(DocDetails, "^", 23)
        TextBox21.Text = inString(DocDetails, "^", 22)
        TextBox24.Text = inString(DocDetails, "^", 25)
        TextBox25.Text = inString(DocDetails, "^", 26)
        TextBox26.Text = inString(DocDetails, "^", 27)
        TextBox28.Text = inString(DocDetails, "^", 28)
        TextBox27.Text = inString(DocDetails, "^", 29)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ErrorCode As Integer = 0
        If Not IsNumeric(TextBox21.Text) Then
            MsgBox("'จำนวนเงินที่ตรวจได้' ต้องเป็นตัวเลข", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            Exit Sub
        End If
        ' Every code is 0 or positive, so the sum is 0 only when all eight boxes pass. For
        ' example, one tab (2) plus one empty box (1) gives 3, which is reported only as a general
        ' warning.
        ErrorCode = ErrorCode + CheckErrorInput(TextBox18.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox19.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox20.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox21.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox22.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox23.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox24.Text, True)
        ErrorCode = ErrorCode + CheckErrorInput(TextBox25.Text, True)
        If ErrorCode = 0 Then
            Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"
            ' Cleared before navigating so that only the DocumentCompleted of this page sets it
            ' again while Wait runs.
            DocumentLoadCompleted = False
            WebBrowser18.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL24)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
            DeleteTemporaryInternetFilesAfterNavigate()
            ' A page title other than EIM means the server page was not reached, and nothing is
            ' sent.
            If WebBrowser18.DocumentTitle = "EIM" Then
                If MsgBox("คุณแน่ใจหรือไม่?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "ข้อความ: แก้ไขข้อมูล #" & inString(DocDetails, "^", 1)) = MsgBoxResult.Cancel Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                End If
                ' InputBox returns an empty string on cancel, so cancelling also stops here.
                If InputBox("กรุณาพิมพ์: YES", "ข้อความ: ยืนยันเพื่อการดำเนินการต่อไป") <> "YES" Then
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Exit Sub
                End If
                Dim i As Integer
                Dim ControlledCode As String
                Dim EditingText As String = ""
                i = 1
                Do
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."
                    ' The ControlledCode value is read again from the page just loaded on every
                    ' attempt, so each retry sends an ApprovedCode built from that page. A reload
                    ' that brought no form ends the attempts.
                    If WebBrowser18.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                    ControlledCode = WebBrowser18.Document.GetElementById("ControlledCode").GetAttribute("value")
                    WebBrowser18.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
                    ' These fields come straight from DocDetails rather than from the boxes, so
                    ' edits to the matching boxes are not sent in these fields.
                    WebBrowser18.Document.GetElementById("YearMonth").SetAttribute("value", inString(DocDetails, "^", 2))              'ปี-เดือน
                    WebBrowser18.Document.GetElementById("VendorSymbol").SetAttribute("value", inString(DocDetails, "^", 3))           'ชื่อย่อผู้ขาย
                    WebBrowser18.Document.GetElementById("DocType").SetAttribute("value", inString(DocDetails, "^", 5))                'ประเภทเอกสาร
                    WebBrowser18.Document.GetElementById("Product").SetAttribute("value", inString(DocDetails, "^", 8))               'สินค้าที่จำหน่ายให้กับผู้ซื้อ
                    ' Keeps only the first space-separated piece of field 9. For example,
                    ' "1,000.00 THB" would send "1,000.00".
                    WebBrowser18.Document.GetElementById("GrossAmount").SetAttribute("value", inString(inString(DocDetails, "^", 9), " ", 1))          'จำนวนเงินค่าสินค้า
                    WebBrowser18.Document.GetElementById("OnlineCodeOrALVIVIAReceivedCode").SetAttribute("value", inString(DocDetails, "^", 18))           'ตรวจสอบ: รหัสนำส่งหรือ zenratix. รับเลข
                    '---------------------------------------------------------------------------------------------------
                    WebBrowser18.Document.GetElementById("EditingItem").SetAttribute("value", "16^14^15^19^18^17^20^21")
                    ' One R for each of the eight items, so the counts of EditingItem, EditingType
                    ' and EditingText pieces must stay equal when an item is added or removed.
                    WebBrowser18.Document.GetElementById("EditingType").SetAttribute("value", "R^R^R^R^R^R^R^R")
                    '---------------------------------------------------------------------------------------------------
                    EditingText = ""
                    EditingText = EditingText & TextBox20.Text & "^"            'สถานภาพเอกสาร
                    EditingText = EditingText & TextBox18.Text & "^"            'zenratix. รับลงเลขที่
                    EditingText = EditingText & TextBox19.Text & "^"            'zenratix. รับลงวันที่
                    EditingText = EditingText & TextBox23.Text & "^"            'รายละเอียดผู้ตรวจสอบ
                    EditingText = EditingText & TextBox22.Text & "^"            'รายละเอียดผลตรวจสอบ
                    ' Reformats the checked amount. For example, "1234.5" becomes "1,234.50". The
                    ' comma does not clash with the ^ separator.
                    EditingText = EditingText & Format(CDbl(TextBox21.Text) * 1, "##,##0.00") & "^"         'จำนวนเงินที่ตรวจ
                    EditingText = EditingText & TextBox24.Text & "^"               'รับทราบผลตรวจสอบ
                    EditingText = EditingText & TextBox25.Text                     'สถานะการคงอยู่ของเอกสาร
                    WebBrowser18.Document.GetElementById("EditingText").SetAttribute("value", EditingText)
                    '---------------------------------------------------------------------------------------------------
                    WebBrowser18.Document.GetElementById("UserName").SetAttribute("value", Form1.TextBox3.Text)

                    ' Cleared before the click because submitting navigates the browser, and the
                    ' following Wait waits for that page.
                    DocumentLoadCompleted = False
                    WebBrowser18.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."
                    ' The wait grows with each attempt. With a timeout of 10 and a step of 5,
                    ' attempt 1 passes 10000 and attempt 2 passes 15000 to Wait.
                    Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    i = i + 1
                    ' After a failed submit the browser shows the result page, not the form, so
                    ' the form page is reloaded before the next attempt. This uses the
                    ' already-incremented i, so the reload waits as long as the next submit. No
                    ' reload happens after the last attempt.
                    If i <= EIM_RetryConnection And InStr(1, WebBrowser18.DocumentTitle, "FINISH:") = 0 Then
                        DocumentLoadCompleted = False
                        WebBrowser18.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL24)
                        Wait((EIM_Connect_Timeout + (i - 1) * EIM_IncrementalStep) * 1000, DocumentLoadCompleted)
                    End If
                    DeleteTemporaryInternetFilesAfterNavigate()
                Loop Until i > EIM_RetryConnection Or InStr(1, WebBrowser18.DocumentTitle, "FINISH:") > 0
                ' ERROR: is tested first, so a title carrying both markers is shown as a warning.
                If InStr(1, WebBrowser18.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser18.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser18.DocumentTitle, "FINISH:") > 0 Then
                    MsgBox(WebBrowser18.DocumentTitle, MsgBoxStyle.Information, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")
                    '----------------------------------------------------------------------------------------------------------------------
                    'เปลี่ยนภูมิหลังของตารางข้อมูลให้เป็น Pink
                    Dim RowIndex As Integer
                    ' Treats field 1 as a 1-based row number. For example, record 7 colours
                    ' ListView1 row index 6.
                    RowIndex = inString(DocDetails, "^", 1) * 1 - 1
                    Form1.ListView1.Items(RowIndex).BackColor = Color.LightPink
                    Form1.Button21.BackColor = Color.LightPink
                    '----------------------------------------------------------------------------------------------------------------------
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                    Me.Close()
                Else
                    ' Reached when all attempts end with neither marker in the title, for example
                    ' when the last page did not load in time.
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If
            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If
            '----------------------------------------------------------------------------------------------------
            Form1.ToolStripStatusLabel3.ForeColor = Color.Black
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
            '----------------------------------------------------------------------------------------------------
        Else
            MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If
    End Sub
    Private Sub WebBrowser18_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser18.DocumentCompleted
        ' The flag is set only after the cache files are deleted, so Wait sees completion after
        ' that cleanup.
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub
End Class
