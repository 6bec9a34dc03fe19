''' <summary>
''' Shows one caret-separated record from DocDetails, checks its amounts, and exchanges that record
''' with a web server through hidden WebBrowser controls. On load, fields are copied into ListView1
''' rows and the amounts in P1 and P2 are compared. When both amounts are numeric, Timer1 runs
''' AutoLoad once, and WebBrowser1's completion handler updates the stage in row 18. Closing the
''' form calls RegisterAcknowledge, and Button35 uploads attachments. Every exchange clears the
''' shared DocumentLoadCompleted flag, starts a navigation or click, and passes that flag to Wait.
''' Each DocumentCompleted handler sets the flag back to True.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' Makes the Timer1 tick run AutoLoad only once. Timer1_Tick sets it to False before calling
    ''' AutoLoad.
    ''' </summary>
    Private FirstTime As Boolean = True
    ''' <summary>
    ''' P1 is the gross amount and P2 is the approved amount, both set in Form5_Load. AutoLoad and
    ''' Button30 send the record's details to the server only when both are numeric. Button1 also
    ''' reads P1.
    ''' </summary>
    Private P1 As String = ""
    Private P2 As String = ""

    ''' <summary>
    ''' Form5_Load overwrites this value with the moment the form opens. RegisterAcknowledge sends
    ''' that time to the server and writes its date part to Form1.
    ''' </summary>
    Private TimeStamp As String = Format(Now, "dd/MM/yyyy HH:mm:ss")
    ''' <summary>
    ''' Holds the stage number without the "/5" suffix. It comes from field 21 on load and becomes
    ''' "4" or "5" after WebBrowser1 finishes loading. RegisterAcknowledge sends it back to the
    ''' server as "&lt;stage&gt;/5".
    ''' </summary>
    Private ChequeStatus As String = "-"
    ''' <summary>
    ''' Stores the stage read at load, so WebBrowser1_DocumentCompleted can restore it when a
    ''' returned page title contains "...".
    ''' </summary>
    Private OldChequeStatus As String = "-"

    ''' <summary>
    ''' Colours stages 1..n from the leading number of row 18. For example, "3/5" makes Label2,
    ''' Label3 and Label4 yellow and leaves Label16 (stage 4) and Label5 (stage 5) silver. The empty
    ''' marker "-" leaves all five silver.
    ''' </summary>
    Public Sub RefreshColor()
        ' Each of the five checks parses row 18 again. A leading value that is not numeric gives
        ' Val 0, which leaves every label silver.
        If Val(inString(ListView1.Items(18).SubItems(1).Text, "/", 1)) >= 1 Then
            Label2.BackColor = Color.Yellow
        Else
            Label2.BackColor = Color.Silver
        End If
        If Val(inString(ListView1.Items(18).SubItems(1).Text, "/", 1)) >= 2 Then
            Label3.BackColor = Color.Yellow
        Else
            Label3.BackColor = Color.Silver
        End If
        If Val(inString(ListView1.Items(18).SubItems(1).Text, "/", 1)) >= 3 Then
            Label4.BackColor = Color.Yellow
        Else
            Label4.BackColor = Color.Silver
        End If
        If Val(inString(ListView1.Items(18).SubItems(1).Text, "/", 1)) >= 4 Then
            Label16.BackColor = Color.Yellow
        Else
            Label16.BackColor = Color.Silver
        End If
        If Val(inString(ListView1.Items(18).SubItems(1).Text, "/", 1)) >= 5 Then
            Label5.BackColor = Color.Yellow
        Else
            Label5.BackColor = Color.Silver
        End If
    End Sub

    Public Sub AutoLoad()
        ' With On Error Resume Next, a missing page element or a timed-out page skips only the
        ' failing statement. The rest of the steps, including the submit and the WebBrowser3 load,
        ' are still attempted.
        On Error Resume Next
        DocumentLoadCompleted = False
        ' The flag is cleared before navigating, so Wait only sees the True set by
        ' WebBrowser1_DocumentCompleted for this page. A completion left over from an earlier load
        ' does not count.
        WebBrowser1.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL23)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        Dim i As Integer = 1
        ' The page supplies a ControlledCode. The value that ApprovedCode derives from it is
        ' written back into the form before submit, so the form page has to be loaded fresh each
        ' time.
        Dim ControlledCode As String = WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")
        WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
        ' Uses only the part of field 4 before the first "-".
        WebBrowser1.Document.GetElementById("VendorCode").SetAttribute("value", inString(inString(DocDetails, "^", 4), "-", 1))


        ' When both amounts are numeric, the invoice number and tax number come from field 6,
        ' split at "[" (part 1 and part 2). Both are normalised by
        ' UcaseCleanNonAlphaNumericThaiNumberConvert.
        If IsNumeric(P1) And IsNumeric(P2) Then
            WebBrowser1.Document.GetElementById("VendorINVNumber").SetAttribute("value", UcaseCleanNonAlphaNumericThaiNumberConvert(inString(inString(DocDetails, "^", 6), "[", 1)))
            WebBrowser1.Document.GetElementById("VendorTAXNumber").SetAttribute("value", UcaseCleanNonAlphaNumericThaiNumberConvert(inString(inString(DocDetails, "^", 6), "[", 2)))
            WebBrowser1.Document.GetElementById("InvoiceDate").SetAttribute("value", inString(DocDetails, "^", 7))
            WebBrowser1.Document.GetElementById("ApprovalAmounts").SetAttribute("value", P2)
            WebBrowser1.Document.GetElementById("YearMonth").SetAttribute("value", inString(DocDetails, "^", 2))
            WebBrowser1.Document.GetElementById("VendorSymbol").SetAttribute("value", inString(DocDetails, "^", 3))
            WebBrowser1.Document.GetElementById("CurrencyUnit").SetAttribute("value", inString(DocDetails, "^", 30))
        Else
            WebBrowser1.Document.GetElementById("VendorINVNumber").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("VendorTAXNumber").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("InvoiceDate").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("ApprovalAmounts").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("YearMonth").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("VendorSymbol").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("CurrencyUnit").SetAttribute("value", "บาท")
        End If

        ' The flag is reset again so Wait waits for the result page that the click produces. It
        ' uses the separate invoke timeout.
        DocumentLoadCompleted = False
        WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")
        Wait(EIM_Invoked_Timeout * 1000, DocumentLoadCompleted)

        DocumentLoadCompleted = False
        ' Loads into WebBrowser3 the page that LinkLabel1 later shows as the explanation of the
        ' amounts.
        WebBrowser3.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL23_DX)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
        DeleteTemporaryInternetFilesAfterNavigate()
    End Sub

    Public Sub RegisterAcknowledge()
        ' Admin sessions, marked by "[ADMIN]" in Form1.TextBox2, send nothing when the form
        ' closes.
        If InStr(1, Form1.TextBox2.Text, "[ADMIN]") > 0 Then
            Exit Sub
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"
        DocumentLoadCompleted = False
        WebBrowser2.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL24)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        ' The page title "EIM" is taken to mean the server's form page loaded. Any other title
        ' skips straight to the "server address not found" message.
        If WebBrowser2.DocumentTitle = "EIM" Then
            Dim i As Integer = 1
            ' Retry loop: each pass fills and submits the form, then waits longer than the pass
            ' before. For example, with a connect timeout of 10 and a step of 5, pass 1 waits
            ' 10000 ms and pass 2 waits 15000 ms. The loop stops when the title contains "FINISH:"
            ' or after EIM_RetryConnection passes.
            Do
                Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."

                ' If the loaded page has no form, the loop ends without submitting. The title
                ' checks after the loop then decide which message is shown.
                If WebBrowser2.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                Dim ControlledCode As String = WebBrowser2.Document.GetElementById("ControlledCode").GetAttribute("value")
                WebBrowser2.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))

                WebBrowser2.Document.GetElementById("YearMonth").SetAttribute("value", inString(DocDetails, "^", 2))
                WebBrowser2.Document.GetElementById("VendorSymbol").SetAttribute("value", inString(DocDetails, "^", 3))
                WebBrowser2.Document.GetElementById("DocType").SetAttribute("value", inString(DocDetails, "^", 5))
                WebBrowser2.Document.GetElementById("Product").SetAttribute("value", inString(DocDetails, "^", 8))
                WebBrowser2.Document.GetElementById("GrossAmount").SetAttribute("value", inString(inString(DocDetails, "^", 9), " ", 1))

                ' Field 18 is the code the server uses to find the record being updated.
                WebBrowser2.Document.GetElementById("OnlineCodeOrALVIVIAReceivedCode").SetAttribute("value", inString(DocDetails, "^", 18))
                ' The caret lists line up by position: three item numbers, three "R" types, and
                ' three caret-separated texts in EditingText. A value added to one list needs a
                ' matching entry in the other two.
                WebBrowser2.Document.GetElementById("EditingItem").SetAttribute("value", "16^20^23")
                WebBrowser2.Document.GetElementById("EditingType").SetAttribute("value", "R^R^R")
                ' The texts sent are the current stage as "<n>/5", the open time with Form1's user
                ' name, and the attachment list from row 15.
                WebBrowser2.Document.GetElementById("EditingText").SetAttribute("value", ChequeStatus & "/5^" & TimeStamp & " by " & Form1.TextBox3.Text & "^" & ListView1.Items(15).SubItems(1).Text)
                WebBrowser2.Document.GetElementById("UserName").SetAttribute("value", Form1.TextBox3.Text)

                DocumentLoadCompleted = False
                WebBrowser2.Document.GetElementById("Submit").InvokeMember("click")

                Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."
                Wait((EIM_Connect_Timeout + ((i - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                i += 1
                ' A fresh form page is loaded only when another pass will follow. The Wait here
                ' already uses the incremented i, so before pass 2 it waits as long as pass 2's
                ' own Wait.
                If i <= EIM_RetryConnection And InStr(1, WebBrowser2.DocumentTitle, "FINISH:") = 0 Then
                    DocumentLoadCompleted = False
                    WebBrowser2.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL24)
                    Wait((EIM_Connect_Timeout + ((i - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                End If
                DeleteTemporaryInternetFilesAfterNavigate()
            Loop Until i > EIM_RetryConnection Or InStr(1, WebBrowser2.DocumentTitle, "FINISH:") > 0

            ' The "ERROR:" check comes before "FINISH:". If a title contains both, it is reported
            ' as a warning.
            If InStr(1, WebBrowser2.DocumentTitle, "ERROR:") > 0 Then
                MsgBox(WebBrowser2.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            ElseIf InStr(1, WebBrowser2.DocumentTitle, "FINISH:") > 0 Then
                MsgBox(WebBrowser2.DocumentTitle, MsgBoxStyle.Information, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")

                ' Field 1 is the record's 1-based row number. For example, "7" times 1 minus 1
                ' gives index 6 in Form1.ListView1.
                Dim RowIndex As Integer = inString(DocDetails, "^", 1) * 1 - 1
                Dim TimeProce As String = inString(TimeStamp, " ", 1)

                ' TimeStamp has the form "dd/MM/yyyy HH:mm:ss". Its first six characters "dd/MM/"
                ' plus characters 9 and 10, the last two year digits, give "dd/MM/yy" in column
                ' 13.
                Form1.ListView1.Items.Item(RowIndex).SubItems(13).Text = Mid(TimeProce, 1, 6) + Mid(TimeProce, 9, 2)
                Form1.ListView1.Items.Item(RowIndex).BackColor = Color.LightPink
                Form1.Button21.BackColor = Color.LightPink
            Else
                ' Neither "ERROR:" nor "FINISH:" appeared within the retries, so the message
                ' suggests the timeout is too short.
                MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If
        Else
            MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

    Public Function UcaseCleanNonAlphaNumericThaiNumberConvert(ByVal OriginalString As String) As String
        ' Only digits, capital letters and the characters . - / _ are kept. Thai digits are mapped
        ' to ASCII and the text is uppercased first, so lowercase letters survive. For example,
        ' "inv ๑๒-a" becomes "INV12-A".
        Dim cmpStr As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ.-/_"
        Dim Temp As String = ""
        Dim ResultString As String = ""

        OriginalString = Replace(OriginalString, "๐", "0")
        OriginalString = Replace(OriginalString, "๑", "1")
        OriginalString = Replace(OriginalString, "๒", "2")
        OriginalString = Replace(OriginalString, "๓", "3")
        OriginalString = Replace(OriginalString, "๔", "4")
        OriginalString = Replace(OriginalString, "๕", "5")
        OriginalString = Replace(OriginalString, "๖", "6")
        OriginalString = Replace(OriginalString, "๗", "7")
        OriginalString = Replace(OriginalString, "๘", "8")
        OriginalString = Replace(OriginalString, "๙", "9")
        OriginalString = UCase(OriginalString)

        Dim counter As Integer
        ' Builds the result character by character. Spaces and any character not in cmpStr are
        ' dropped. An empty input returns an empty string.
        For counter = 1 To Len(OriginalString)
            Temp = Mid(OriginalString, counter, 1)
            If InStr(1, cmpStr, Temp) > 0 Then
                ResultString = ResultString & Temp
            End If
        Next

        UcaseCleanNonAlphaNumericThaiNumberConvert = ResultString
    End Function

    ''' <summary>
    ''' Admin-only resend, enabled only for "[ADMIN]" in Form5_Load. It fills the form the same way
    ''' as AutoLoad but uses URL23_RL and loads no WebBrowser3 page afterwards.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        On Error Resume Next
        DocumentLoadCompleted = False
        WebBrowser1.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL23_RL)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        Dim i As Integer = 1
        Dim ControlledCode As String = WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")
        WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
        WebBrowser1.Document.GetElementById("VendorCode").SetAttribute("value", inString(inString(DocDetails, "^", 4), "-", 1))

        If IsNumeric(P1) And IsNumeric(P2) Then
            WebBrowser1.Document.GetElementById("VendorINVNumber").SetAttribute("value", UcaseCleanNonAlphaNumericThaiNumberConvert(inString(inString(DocDetails, "^", 6), "[", 1)))
            WebBrowser1.Document.GetElementById("VendorTAXNumber").SetAttribute("value", UcaseCleanNonAlphaNumericThaiNumberConvert(inString(inString(DocDetails, "^", 6), "[", 2)))
            WebBrowser1.Document.GetElementById("InvoiceDate").SetAttribute("value", inString(DocDetails, "^", 7))
            WebBrowser1.Document.GetElementById("ApprovalAmounts").SetAttribute("value", P2)
            WebBrowser1.Document.GetElementById("YearMonth").SetAttribute("value", inString(DocDetails, "^", 2))
            WebBrowser1.Document.GetElementById("VendorSymbol").SetAttribute("value", inString(DocDetails, "^", 3))
            WebBrowser1.Document.GetElementById("CurrencyUnit").SetAttribute("value", inString(DocDetails, "^", 30))
        Else
            WebBrowser1.Document.GetElementById("VendorINVNumber").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("VendorTAXNumber").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("InvoiceDate").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("ApprovalAmounts").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("YearMonth").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("VendorSymbol").SetAttribute("value", "")
            WebBrowser1.Document.GetElementById("CurrencyUnit").SetAttribute("value", "บาท")
        End If

        DocumentLoadCompleted = False
        WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")
        Wait(EIM_Invoked_Timeout * 1000, DocumentLoadCompleted)
        DeleteTemporaryInternetFilesAfterNavigate()
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Field 1, the row number, goes into the window title. Fields 2 to 29 then fill the
        ' ListView rows by index.
        Me.Text = "รายละเอียด #" & inString(DocDetails, "^", 1)
        ListView1.Items(0).SubItems.Add(inString(DocDetails, "^", 2))
        ListView1.Items(1).SubItems.Add(inString(DocDetails, "^", 3))
        ListView1.Items(2).SubItems.Add(inString(DocDetails, "^", 4))
        ListView1.Items(3).SubItems.Add(inString(DocDetails, "^", 5))
        ListView1.Items(4).SubItems.Add(inString(DocDetails, "^", 6))
        ListView1.Items(5).SubItems.Add(inString(DocDetails, "^", 7))
        ListView1.Items(6).SubItems.Add(inString(DocDetails, "^", 8))
        ListView1.Items(7).SubItems.Add(inString(DocDetails, "^", 9))
        ListView1.Items(8).SubItems.Add(inString(DocDetails, "^", 10))
        ListView1.Items(9).SubItems.Add(inString(DocDetails, "^", 11))
        ListView1.Items(10).SubItems.Add(inString(DocDetails, "^", 12))
        ListView1.Items(11).SubItems.Add(inString(DocDetails, "^", 13))
        ListView1.Items(12).SubItems.Add(inString(DocDetails, "^", 14))
        ListView1.Items(13).SubItems.Add(inString(DocDetails, "^", 15))
        ListView1.Items(14).SubItems.Add(inString(DocDetails, "^", 16))
        ' Row 15 takes field 28, the attachment list, so rows 16 to 18 take fields 17, 18 and 21.
        ' RefreshColor and WebBrowser1_DocumentCompleted read and write row 18 as the "n/5" stage.
        ' Button35 and RegisterAcknowledge use row 15 as the comma-separated attachment list.
        ListView1.Items(15).SubItems.Add(inString(DocDetails, "^", 28))
        ListView1.Items(16).SubItems.Add(inString(DocDetails, "^", 17))
        ListView1.Items(17).SubItems.Add(inString(DocDetails, "^", 18))
        ListView1.Items(18).SubItems.Add(inString(DocDetails, "^", 21))
        ListView1.Items(19).SubItems.Add(inString(DocDetails, "^", 25))
        ListView1.Items(20).SubItems.Add(inString(DocDetails, "^", 26))
        ListView1.Items(21).SubItems.Add(inString(DocDetails, "^", 27))
        ListView1.Items(22).SubItems.Add(inString(DocDetails, "^", 29))

        ' The note in TextBox1 is shown only when both fields 19 and 20 are present, that is, not
        ' "-".
        If inString(DocDetails, "^", 19) <> "-" And inString(DocDetails, "^", 20) <> "-" Then
            TextBox1.Text = vbCrLf
            TextBox1.Text = TextBox1.Text & "รับที่ " & inString(DocDetails, "^", 19) & " ลงวันที่ " & inString(DocDetails, "^", 20)
        End If

        ' Field 23 holds the server's verdict. desiredString records what TextBox5 should say for
        ' it, so the local comparison below can be checked against it.
        Dim p As String = inString(DocDetails, "^", 23)
        Dim desiredString As String = ""

        If p <> "-" Then
            Dim ans As Integer = InStr(1, p, "]")
            ' The phrases are matched literally, including their non-breaking spaces: ChrW(160)
            ' once in the first test and twice in the second. Text typed with ordinary spaces does
            ' not match.
            If InStr(1, p, "ให้" & ChrW(160) & "เพิ่มหนี้") > 0 Then
                TextBox2.Text = "-"
                desiredString = "Recheck"
            Else
                ' TextBox2 shows field 23 from 12 characters past the first "]". If "]" is at
                ' position 20, the text starts at position 32.
                TextBox2.Text = Mid(inString(DocDetails, "^", 23), ans + 12)
                If InStr(1, p, "ให้" & ChrW(160) & ChrW(160) & "ลดหนี้") > 0 Then
                    desiredString = Replace(inString(inString(p, "]", 1), "[", 2), "ให้" & ChrW(160) & ChrW(160) & "ลดหนี้", "ต้องลดหนี้")
                Else
                    desiredString = "OK"
                End If
            End If
        End If

        ' Field 24 holds four space-separated parts. The second (date) and third (time) parts get
        ' single-digit pieces padded with a zero, so a day of 3 becomes "03" and a time of "9:5:7"
        ' becomes "09:05:07".
        If inString(DocDetails, "^", 24) <> "-" Then
            Dim TimeProce As String
            TextBox4.Text = ""
            TextBox4.Text = TextBox4.Text & inString(inString(DocDetails, "^", 24), " ", 1) & vbCrLf
            TimeProce = inString(inString(DocDetails, "^", 24), " ", 2)
            ' The Len test keeps already padded values such as "03" unchanged. A piece that is not
            ' numeric makes "* 1" raise an error here, because this handler has no error trap.
            If inString(TimeProce, "/", 1) * 1 < 10 And Len(inString(TimeProce, "/", 1)) = 1 Then
                TimeProce = changeColumn(TimeProce, "/", 1, "0" & inString(TimeProce, "/", 1))
            End If
            If inString(TimeProce, "/", 2) * 1 < 10 And Len(inString(TimeProce, "/", 2)) = 1 Then
                TimeProce = changeColumn(TimeProce, "/", 2, "0" & inString(TimeProce, "/", 2))
            End If
            TextBox4.Text = TextBox4.Text & TimeProce & vbCrLf
            TimeProce = inString(inString(DocDetails, "^", 24), " ", 3)
            If inString(TimeProce, ":", 1) * 1 < 10 And Len(inString(TimeProce, ":", 1)) = 1 Then
                TimeProce = changeColumn(TimeProce, ":", 1, "0" & inString(TimeProce, ":", 1))
            End If
            If inString(TimeProce, ":", 2) * 1 < 10 And Len(inString(TimeProce, ":", 2)) = 1 Then
                TimeProce = changeColumn(TimeProce, ":", 2, "0" & inString(TimeProce, ":", 2))
            End If
            If inString(TimeProce, ":", 3) * 1 < 10 And Len(inString(TimeProce, ":", 3)) = 1 Then
                TimeProce = changeColumn(TimeProce, ":", 3, "0" & inString(TimeProce, ":", 3))
            End If
            TextBox4.Text = TextBox4.Text & TimeProce & vbCrLf
            TextBox4.Text = TextBox4.Text & inString(inString(DocDetails, "^", 24), " ", 4) & vbCrLf
        End If

        If inString(DocDetails, "^", 22) <> "-" Then
            TextBox3.Text = vbCrLf
            TextBox3.Text = TextBox3.Text & "" & inString(DocDetails, "^", 22) & " " & inString(DocDetails, "^", 30) & " (ไม่รวม VAT)"
        End If
        ' P1 is the first space-separated word of field 9 (gross amount) and P2 is the first word
        ' of field 22 (approved amount without VAT).
        P1 = inString(inString(DocDetails, "^", 9), " ", 1)
        P2 = inString(inString(DocDetails, "^", 22), " ", 1)

        If IsNumeric(P1) And IsNumeric(P2) Then
            ' Both are compared as numbers. For example, 1000 and 1000 give "OK"; 1200 and 1000
            ' give the reduction phrase with "200.00" and the currency from field 30; and 900 and
            ' 1000 give "Recheck".
            If P1 * 1 = P2 * 1 Then
                TextBox5.Text = "OK"
                TextBox5.BackColor = Color.Silver
            ElseIf P1 * 1 > P2 * 1 Then
                ' With the format "##,##0.00", a difference of 1234.5 is shown as "1,234.50".
                TextBox5.Text = "ต้องลดหนี้ " & Format(Math.Abs(P1 * 1 - P2 * 1) * 1, "##,##0.00") & " " & inString(DocDetails, "^", 30) & " (ไม่รวม VAT)"
                TextBox5.BackColor = Color.LightYellow
            Else
                TextBox5.Text = "Recheck"
                TextBox5.BackColor = Color.LightBlue
            End If
            ' If the local verdict differs from the one derived from field 23, including when
            ' field 23 is "-" and desiredString stays empty, a pink error message replaces it.
            If TextBox5.Text <> desiredString Then
                TextBox5.Text = "พบปัญหาบางกระบวนการ! โปรดติดต่อผู้ดูแลระบบ"
                TextBox5.BackColor = Color.Pink
            End If

            ' AutoLoad is started by the timer only when both amounts are numeric, and only after
            ' Load has returned, so the form is already shown.
            Timer1.Start()
        End If

        ' The acknowledgement time is fixed at the moment the form opens. The text in Label13 and
        ' the value RegisterAcknowledge later sends use this same TimeStamp.
        TimeStamp = Format(Now, "dd/MM/yyyy HH:mm:ss")
        Label13.Text = "กรุณา Double Click ที่บรรทัดเพื่ออ่านรายละเอียดเพิ่มเติม | ข้อมูลทางการเงินให้บริการโดย อบส./อรบ. | การเปิดนี้ ระบบจะบันทึกรับทราบผลการตรวจสอบ ณ " & TimeStamp
        RefreshColor()

        ' The stage number comes from field 21, the same field shown in row 18. Keeping a copy
        ' lets a failed server result restore it.
        ChequeStatus = inString(inString(DocDetails, "^", 21), "/", 1)
        OldChequeStatus = ChequeStatus

        If InStr(1, Form1.TextBox2.Text, "[ADMIN]") > 0 Then
            Button35.Enabled = False
            Button30.Enabled = True
        Else
            Button35.Enabled = True
            Button30.Enabled = False
        End If
        ToolTip1.SetToolTip(Button35, "สำหรับนำส่งสิ่งแนบให้ zenratix. เพิ่มเติมจากเดิม (จำนวนสูงสุด " & MaxUploadedFiles & " ไฟล์)")
    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ' Rows whose label contains the reference-file text open the local path in column 1 with
        ' Explorer, but only if Dir finds it. Dir returns "" for a missing path.
        If InStr(1, ListView1.Items.Item(ListView1.FocusedItem.Index).Text, "ไฟล์อ้างอิงในระบบ #") > 0 Then
            Select Case MsgBox(ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text & vbCrLf & "ต้องการเปิดเอกสารนี้หรือไม่?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "ข้อความ: " & ListView1.Items.Item(ListView1.FocusedItem.Index).Text)
                Case MsgBoxResult.Ok
                    If Dir(ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text) <> "" Then
                        Shell("Explorer """ & ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text & """", AppWinStyle.MaximizedFocus)
                    End If
                Case MsgBoxResult.Cancel
            End Select
        ElseIf InStr(1, ListView1.Items.Item(ListView1.FocusedItem.Index).Text, "ไฟล์สิ่งแนบที่นำส่ง") > 0 Then
            If ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text <> "-" Then
                Select Case MsgBox(Replace(ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text, ", ", vbCrLf) & vbCrLf + vbCrLf & "ต้องการเปิดเอกสารหรือไม่?", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "ข้อความ: " & ListView1.Items.Item(ListView1.FocusedItem.Index).Text)
                    Case MsgBoxResult.Ok
                        TargetURL = URL27 & "/" & ListView1.Items(0).SubItems(1).Text & "/" & ListView1.Items(1).SubItems(1).Text & "/" & ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text & "|OTHER"
                        Form6.ShowDialog(Me) : Form6.Dispose()
                    Case MsgBoxResult.Cancel
                End Select
            Else
                MsgBox(ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text, MsgBoxStyle.Information, "ข้อความ: " & ListView1.Items.Item(ListView1.FocusedItem.Index).Text)
            End If
        Else
            MsgBox(ListView1.Items.Item(ListView1.FocusedItem.Index).SubItems(1).Text, MsgBoxStyle.Information, "ข้อความ: " & ListView1.Items.Item(ListView1.FocusedItem.Index).Text)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If FirstTime = True Then
            FirstTime = False
            Timer1.Stop()
            Timer1.Enabled = False
            AutoLoad()
        End If
    End Sub

    Private Sub Form5_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form cannot finish closing until RegisterAcknowledge returns, which may take several
        ' waits and message boxes.
        DocumentLoadCompleted = False
        RegisterAcknowledge()
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
        TextBox6.Text = vbCrLf
        TextBox6.Text = TextBox6.Text & WebBrowser1.DocumentTitle
        ' This runs for every document WebBrowser1 finishes, including the form page loaded before
        ' submit. A title containing "..." restores the saved stage. Otherwise, a title without
        ' "!" sets stage 4, and then page text without "!" sets stage 5, which overrides 4. For
        ' example, a title and text with no "!" both give "5/5".
        If InStr(1, WebBrowser1.DocumentTitle, "...", CompareMethod.Binary) = 0 Then
            If InStr(1, WebBrowser1.DocumentTitle, "!") = 0 Then
                ChequeStatus = "4"
                ListView1.Items(18).SubItems(1).Text = "4/5"
            End If
            If InStr(1, WebBrowser1.DocumentText, "!") = 0 Then
                ChequeStatus = "5"
                ListView1.Items(18).SubItems(1).Text = "5/5"
            End If
            RefreshColor()
        Else
            ChequeStatus = OldChequeStatus
            ListView1.Items(18).SubItems(1).Text = OldChequeStatus & "/5"
            ' Only stages 4 and 5 are greyed here. Labels 1 to 3 keep the colours from the last
            ' RefreshColor.
            Label16.BackColor = Color.Silver
            Label5.BackColor = Color.Silver
        End If
    End Sub

    ''' <summary>
    ''' The WebBrowser2, WebBrowser3 and WebBrowser19 handlers only clear the cache and set the
    ''' shared flag that Wait watches.
    ''' </summary>
    Private Sub WebBrowser2_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser2.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        MsgBox("เป็นการแสดงผลขณะใดขณะหนึ่ง ที่ต่อไปอาจมีการเปลี่ยนแปลงได้", MsgBoxStyle.Information, "หมายเหตุ: การแสดงผลข้อมูลตาม [1]-[5]")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim n As String = ""
        ' The server's explanation page loaded into WebBrowser3 by AutoLoad is shown when it is
        ' text or HTML. Otherwise, a fixed six-item legend is shown.
        If WebBrowser3.DocumentType = "Text Document" Or WebBrowser3.DocumentType = "HTM File" Or WebBrowser3.DocumentType = "HTML Document" Then
            n = WebBrowser3.DocumentText
        Else
            n += "[1] จำนวนเงินชำระค่าสินค้า" & vbCrLf
            n += "[2] จำนวนเงินชำระรวบยอด (ปรับปรุง/โครงการ)" & vbCrLf
            n += "[3] จำนวนเงินชำระล่วงหน้า" & vbCrLf
            n += "[4] จำนวนเงินชำระค้างจ่าย" & vbCrLf
            n += "[5] จำนวนเงินชำระพร้อมหัก (ปรับปรุง/โครงการ)" & vbCrLf
            n += "[6] จำนวนเงินชำระพร้อมหัก (VAT/Withhold)"
        End If

        MsgBox(n, MsgBoxStyle.Information, "หมายเหตุ: เงื่อนไข * องค์ประกอบจำนวนเงินหน้าเช็ค")
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        On Error Resume Next


        ' No more attachments are allowed once the comma-separated list in row 15 reaches
        ' MaxUploadedFiles entries, as counted by maxColumn.
        If maxColumn(ListView1.Items(15).SubItems(1).Text, ",") >= MaxUploadedFiles Then
            MsgBox("จำกัดจำนวนสูงสุด " & MaxUploadedFiles & " ไฟล์", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            Exit Sub
        Else
            Dim ErrorSyntaxCounter As Integer = 0

            Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

            If ErrorSyntaxCounter = 0 Then
                DocumentLoadCompleted = False
                WebBrowser19.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL26_XX)
                Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)
                DeleteTemporaryInternetFilesAfterNavigate()

                If WebBrowser19.DocumentTitle = "EIM" Then
                    Randomize()
                    ' Int(9999 * Rnd()) gives 0 to 9998, padded to four digits, so 42 is shown as
                    ' "0042". The user must retype it exactly to continue.
                    Dim IntRndOutput As String = Format(CInt(Int((9999 * Rnd()) + 0)), "0000")
                    Dim ConfirmationInputPassword As String = ""
                    ConfirmationInputPassword = InputBox("ข้อแนะนำเอกสาร: ไฟล์ PDF | <=200 DPI | ขาว/ดำ" & vbCrLf & "กรุณาพิมพ์ตัวเลขที่ปรากฎด้านล่างเพื่อทำการยืนยัน" & vbCrLf + vbCrLf & IntRndOutput, "ข้อความ: ระบบจะทำการนำเข้าสิ่งแนบ")

                    If ConfirmationInputPassword = IntRndOutput Then
                    ElseIf ConfirmationInputPassword = "" Then
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    Else
                        MsgBox("เนื่องจากตัวเลขที่พิมพ์มานั้นไม่ถูกต้อง", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                        Exit Sub
                    End If

                    Dim i As Integer = 1
                    Do
                        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."

                        Dim ControlledCode As String = WebBrowser19.Document.GetElementById("ControlledCode").GetAttribute("value")
                        WebBrowser19.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(ControlledCode))
                        ' YearMonth gets only the first seven characters of field 2, and the next
                        ' field joins fields 3 and 4 with "+".
                        WebBrowser19.Document.GetElementById("YearMonth").SetAttribute("value", Mid(inString(DocDetails, "^", 2), 1, 7))
                        WebBrowser19.Document.GetElementById("VendorSymbolAndVandorCode").SetAttribute("value", inString(DocDetails, "^", 3) & "+" & inString(DocDetails, "^", 4))
                        WebBrowser19.Document.GetElementById("DocType").SetAttribute("value", inString(DocDetails, "^", 5))
                        WebBrowser19.Document.GetElementById("Product").SetAttribute("value", inString(DocDetails, "^", 8))

                        WebBrowser19.Document.GetElementById("UserName").SetAttribute("value", Form1.TextBox3.Text)
                        DocumentLoadCompleted = False
                        ' Clicking the file input lets the user pick a file. If its value is still
                        ' empty, no file was chosen and nothing is submitted.
                        WebBrowser19.Document.GetElementById("AttachFile").InvokeMember("click")

                        If WebBrowser19.Document.GetElementById("AttachFile").GetAttribute("value") = "" Then
                            Form1.ToolStripStatusLabel3.ForeColor = Color.Black
                            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
                            Exit Sub
                        End If

                        DocumentLoadCompleted = False
                        WebBrowser19.Document.GetElementById("Submit").InvokeMember("click")

                        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & i & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."
                        ' The upload wait is ten times the normal step wait. For example, a
                        ' connect timeout of 10 on pass 1 gives 100000 ms.
                        Wait(((EIM_Connect_Timeout + ((i - 1) * EIM_IncrementalStep)) * 1000) * 10, DocumentLoadCompleted)

                        i += 1
                        ' After the first pass i is 2, so no second page is loaded and the Loop
                        ' Until condition ends the loop after one submission.
                        If i <= 1 And InStr(1, WebBrowser19.DocumentTitle, "FINISH:") = 0 Then
                            DocumentLoadCompleted = False
                            WebBrowser19.Navigate(HTTP_Prefix + ALVIVIA_PPAD_ServerURL + URL12)
                            Wait((EIM_Connect_Timeout + ((i - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                        End If
                        DeleteTemporaryInternetFilesAfterNavigate()

                    Loop Until i > 1 Or InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0

                    If InStr(1, WebBrowser19.DocumentTitle, "ERROR:") > 0 Then
                        MsgBox(WebBrowser19.DocumentTitle, MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                    ElseIf InStr(1, WebBrowser19.DocumentTitle, "FINISH:") > 0 Then
                        MsgBox(WebBrowser19.DocumentTitle, MsgBoxStyle.Information, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")
                        If ListView1.Items(15).SubItems(1).Text = "-" Then
                            ' The new file name is the eighth space-separated word of the
                            ' "FINISH:" title. It replaces "-" or is appended after ", ", the
                            ' separator that the ListView1 double-click handler and the upload
                            ' limit check both rely on.
                            ListView1.Items(15).SubItems(1).Text = inString(WebBrowser19.DocumentTitle, " ", 8)
                        Else
                            ListView1.Items(15).SubItems(1).Text = ListView1.Items(15).SubItems(1).Text & ", " & inString(WebBrowser19.DocumentTitle, " ", 8)
                        End If
                    Else
                        MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                    End If
                Else
                    MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If
            Else
                MsgBox("ข้อกำหนดข้อมูล: ห้ามวรรค, ห้ามแท็ป และห้ามอักขระ \|^", MsgBoxStyle.Exclamation, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub

    Private Sub WebBrowser19_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser19.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        MsgBox("เมื่อได้ทำการนำเข้าสิ่งแนบแล้ว ให้แจ้งชื่อไฟล์กับ zenratix. ต่อไป", MsgBoxStyle.Information, "ข้อความ: วิธีใช้งานการนำเข้าสิ่งแนบ")
    End Sub

    Private Sub WebBrowser3_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser3.DocumentCompleted
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        MsgBox("กรณีที่เอกสารลดหนี้ จะเป็นการแสดงผลตรวจสอบ ไม่มีการชำระเงินจริง", MsgBoxStyle.Information, "หมายเหตุ: การแสดงผลจำนวนเงินที่ชำระ")
    End Sub

    ''' <summary>
    ''' Shows a control code built from bracketed fields for comparison with the server's. The
    ''' amount (P1) goes through "* 1" first, so "1500.50" is hashed as "1500.5"; the empty marker
    ''' "-" is hashed as it stands.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim hash As String

        ' The fields are taken in a fixed order: field 2, field 3, the first word of field 6,
        ' field 7, the normalised P1, and field 18, each wrapped in brackets. Changing the order
        ' or brackets changes the hash and breaks the comparison with the server's code.
        hash = LCase(GetHash("[" & inString(DocDetails, "^", 2) & "][" & inString(DocDetails, "^", 3) & "][" & inString(inString(DocDetails, "^", 6), " ", 1) & "][" & inString(DocDetails, "^", 7) & "][" & If(IsNumeric(P1), CType(P1 * 1, String), P1) & "][" & inString(DocDetails, "^", 18) & "]"))
        MsgBox("รหัสจากฐานข้อมูล : " & hash, MsgBoxStyle.Information, "ข้อความ: ตรวจสอบเอกสารจากรหัสควบคุม (MD5)")
    End Sub
End Class
