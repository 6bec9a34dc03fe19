''' <summary>
''' Displays one document from a web server in an embedded browser, chosen by the focused row of
''' Form1.ListView2, and either submits a form to create it or checks an existing one. Load builds
''' the page path from that row's sub-items and navigates there. The page title then decides whether
''' Button1 submits or verifies a hash, and whether printing is enabled. Every navigation clears the
''' shared DocumentLoadCompleted flag before calling Wait, and the DocumentCompleted handler sets it
''' again. RefreshPage copies the page's first image into PictureBox1 through the clipboard and
''' reloads until a marker pixel is no longer pure red, counting each load in the caption.
''' </summary>
Public Class Form13

    Private PageFile As String = ""
    Private DisplayCaption As String = ""
    Private RefreshCounter As Integer = 0

    Public Function FoundRedPixel() As Boolean
        ' Works on a copy of the shown image and disposes it on both exits, so PictureBox1.Image
        ' itself is never touched; the only test is whether pixel (8, 3) equals opaque pure red.
        Dim bm1 As Bitmap = New Bitmap(PictureBox1.Image)
        If bm1.GetPixel(8, 3) = Color.FromArgb(255, 0, 0) Then
            FoundRedPixel = True
            bm1.Dispose()
            Exit Function
        End If
        FoundRedPixel = False
        bm1.Dispose()
    End Function

    ''' <summary>
    ''' Needs a loaded page with at least one image, because Images(0) is read directly. Each
    ''' capture goes through the system clipboard, so it replaces whatever the user had copied.
    ''' </summary>
    Public Sub RefreshPage()
        Dim Clipboard_Range As Object

        ' A control range holding the image element lets the browser's "Copy" command put the
        ' rendered picture on the clipboard, where Clipboard.GetImage can read it back as a
        ' bitmap.
        Clipboard_Range = WebBrowser1.Document.DomDocument.body.createControlRange()
        Clipboard_Range.Add(WebBrowser1.Document.Images(0).DomElement)
        Clipboard_Range.execCommand("Copy")

        PictureBox1.Image = My.Computer.Clipboard.GetImage()
        ' Counts every capture, including the first, so the number in the caption is the total
        ' number of images fetched since the form opened.
        RefreshCounter = RefreshCounter + 1

        ' A red marker pixel triggers repeated reloads of the same PageFile URL. The loop stops
        ' only when a captured image lacks the red pixel and has no retry limit, so a page that
        ' stays red keeps it reloading.
        If FoundRedPixel() Then

            Do
                ' Cleared before each navigation so that only a DocumentCompleted raised by this
                ' load can set it and end the Wait early.
                DocumentLoadCompleted = False
                WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL39 & PageFile)
                Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

                Clipboard_Range = WebBrowser1.Document.DomDocument.body.createControlRange()
                Clipboard_Range.Add(WebBrowser1.Document.Images(0).DomElement)
                Clipboard_Range.execCommand("Copy")

                PictureBox1.Image = My.Computer.Clipboard.GetImage()
                RefreshCounter = RefreshCounter + 1
            Loop Until Not (FoundRedPixel())

        End If

        ' DisplayCaption keeps the caption set in Load, so the counter suffix is rebuilt each time
        ' instead of growing.
        Text = DisplayCaption & " [" & RefreshCounter & "]"
        DeleteTemporaryInternetFilesAfterNavigate()

    End Sub


    Private Sub Form13_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' All document data comes from Form1.ListView2's focused row, so Load needs a focused item
        ' there. Sub-item 0 goes into the caption, and sub-items 1, 2 and 4 go into the label and
        ' the page path.
        Text = "เปิดเอกสาร #" & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(0).Text
        DisplayCaption = Text

        Label151.Text = "ข้อมูลเอกสาร: "
        Label151.Text = Label151.Text & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(1).Text & " | "
        Label151.Text = Label151.Text & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(2).Text & " | "

        ' Sub-item 3 equal to "PAGE01" selects the "-P1" suffix, and any other value selects
        ' "-P3". The same rule is repeated for PageFile and for DOCNumber in Button1_Click.
        If Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(3).Text = "PAGE01" Then
            Label151.Text = Label151.Text & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P1"
        Else
            Label151.Text = Label151.Text & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P3"
        End If

        ' Built as "/" & sub1 & "_" & sub2 & "_" & sub4 & suffix; for example sub-items "A", "B",
        ' "PAGE01", "7" give "/A_B_7-P1.html", which is appended to the server prefix and URL39.
        PageFile = "/"
        PageFile = PageFile & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(1).Text & "_"
        PageFile = PageFile & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(2).Text & "_"

        If Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(3).Text = "PAGE01" Then
            PageFile = PageFile & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P1.html"
        Else
            PageFile = PageFile & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P3.html"
        End If

        DocumentLoadCompleted = False
        WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL39 & PageFile)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        ' A title containing "EWC" means the document page exists. Button1 then switches to its
        ' verify mode, both print buttons are enabled and the image is captured right away. Any
        ' other title keeps printing disabled and loads the URL37 page instead.
        If InStr(1, WebBrowser1.DocumentTitle, "EWC") > 0 Then

            Button1.Text = "ตรวจสอบเอกสาร"
            Button1.Enabled = True
            Button4.Enabled = True
            Button3.Enabled = True

            RefreshPage()
            Form1.MakingHistory("3")

        Else

            Button1.Text = "ยอมรับ"
            Button1.Enabled = True
            Button4.Enabled = False
            Button3.Enabled = False

            DocumentLoadCompleted = False
            WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL37)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        End If

        DeleteTemporaryInternetFilesAfterNavigate()

    End Sub


    ''' <summary>
    ''' Writes the same history code "4" as the direct print button before opening the browser's own
    ''' print preview of the current page.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        Form1.MakingHistory("4")
        WebBrowser1.ShowPrintPreviewDialog()
        DeleteTemporaryInternetFilesAfterNavigate()

    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        ' Printing starts only when the user answers OK; Cancel skips both the history entry and
        ' the print.
        If MsgBox("ระบบจะส่งคำสั่งพิมพ์ไฟยัง Default Printer" & vbCrLf & _
                  "กรุณาเตรียมเครื่องพิมพ์และกระดาษให้พร้อม", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "ข้อความ: สั่งพิมพ์") = vbOK Then
            Form1.MakingHistory("4")
            WebBrowser1.Print()
            MsgBox("ส่งคำสั่งพิมพ์เอกสารไปยังเครื่องพิมพ์เรียบร้อยแล้ว", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ข้อความ: สั่งพิมพ์")
        End If

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        ' This handler is the only place shown that sets DocumentLoadCompleted to True, and the
        ' Waits throughout the form depend on it.
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        ' With On Error Resume Next, a failed statement such as a missing form element is skipped
        ' and the next one runs, so a partial submission can still be sent.
        On Error Resume Next

        Dim myCompanyName As String

        Dim myRetryCounter As Integer
        Dim myControlledCode As String

        Dim myCounter As Integer

        Dim myMD5_Verify As String
        Dim myMD5_Original As String
        Dim myMD5_Message As String

        ' Button1's caption doubles as its mode. The text set in Load's else branch means submit,
        ' and any other caption means verify the control hash.
        If Button1.Text = "ยอมรับ" Then

            Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

            DocumentLoadCompleted = False
            WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL38)
            Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

            ' The URL38 page must have the exact title "EWC", not just contain it; otherwise a
            ' server-address warning is shown.
            If WebBrowser1.DocumentTitle = "EWC" Then

                myCompanyName = ""

                ' Each ListBox1 entry holds tab-separated fields. The first entry whose field 1
                ' equals sub-item 2 supplies field 2 as the company name. If no entry matches, the
                ' name stays empty and is still submitted.
                With Form1.ListBox1
                    For myCounter = 0 To .Items.Count - 1
                        If inString(.Items(myCounter), vbTab, 1) = Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(2).Text Then
                            myCompanyName = inString(.Items(myCounter), vbTab, 2)
                            Exit For
                        End If
                    Next myCounter
                End With

                myRetryCounter = 1
                Do
                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & myRetryCounter & ") - ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."

                    ' Read again on every attempt, because each retry reloads the form; a reload
                    ' that brought no form ends the attempts.
                    If WebBrowser1.Document.GetElementById("ControlledCode") Is Nothing Then Exit Do
                    myControlledCode = WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")

                    ' ApprovedCode is derived from the ControlledCode value the server placed in
                    ' this copy of the form, so it must be recomputed after every reload.
                    WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(myControlledCode))
                    WebBrowser1.Document.GetElementById("SPPSymbol").SetAttribute("value", Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(2).Text)
                    If Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(3).Text = "PAGE01" Then
                        WebBrowser1.Document.GetElementById("DOCNumber").SetAttribute("value", Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P1")
                    Else
                        WebBrowser1.Document.GetElementById("DOCNumber").SetAttribute("value", Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(4).Text & "-P3")
                    End If
                    WebBrowser1.Document.GetElementById("EIMVersion").SetAttribute("value", AppVersion)
                    WebBrowser1.Document.GetElementById("RealName").SetAttribute("value", Form1.TextBox7.Text)
                    WebBrowser1.Document.GetElementById("Position").SetAttribute("value", Form1.TextBox8.Text)
                    WebBrowser1.Document.GetElementById("CompanyName").SetAttribute("value", myCompanyName)

                    DocumentLoadCompleted = False
                    WebBrowser1.Document.GetElementById("Submit").InvokeMember("click")

                    Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
                    Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: บันทึกข้อมูล (" & myRetryCounter & ") - รอผลลัพท์จากเครื่องแม่ข่าย zenratix."

                    ' Each wait grows by EIM_IncrementalStep seconds per attempt. With a timeout
                    ' of 10 and a step of 5, the first submit waits 10 s, the reload before
                    ' attempt 2 waits 15 s, attempt 2 waits 15 s and the next reload 20 s.
                    Wait((EIM_Connect_Timeout + ((myRetryCounter - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                    myRetryCounter = myRetryCounter + 1
                    ' The form is reloaded only while attempts remain and no confirmation title
                    ' has arrived. With EIM_RetryConnection = 3, the third submit raises the
                    ' counter to 4, so no reload follows and the loop ends.
                    If myRetryCounter <= EIM_RetryConnection And InStr(1, WebBrowser1.DocumentTitle, "ALVIVIA Web Confirm (EWC)") = 0 Then
                        DocumentLoadCompleted = False
                        WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL38)
                        Wait((EIM_Connect_Timeout + ((myRetryCounter - 1) * EIM_IncrementalStep)) * 1000, DocumentLoadCompleted)
                    End If

                    DeleteTemporaryInternetFilesAfterNavigate()

                Loop Until myRetryCounter > EIM_RetryConnection Or InStr(1, WebBrowser1.DocumentTitle, "ALVIVIA Web Confirm (EWC)") > 0

                ' An "ERROR:" title is checked first and shown verbatim. A confirmation title
                ' switches Button1 to verify mode and enables printing. Anything else is reported
                ' as a possible timeout.
                If InStr(1, WebBrowser1.DocumentTitle, "ERROR:") > 0 Then
                    MsgBox(WebBrowser1.DocumentTitle, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf InStr(1, WebBrowser1.DocumentTitle, "ALVIVIA Web Confirm (EWC)") > 0 Then
                    MsgBox("สร้างเอกสารสำเร็จแล้ว", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ข้อความ: แจ้งจากเครื่องแม่ข่าย zenratix.")
                    Button4.Enabled = True
                    Button3.Enabled = True
                    Button1.Enabled = True
                    Button1.Text = "ตรวจสอบเอกสาร"

                    RefreshPage()
                    Form1.MakingHistory("2")
                Else
                    MsgBox("'เวลาการเชื่อมต่อ' ที่กำหนดไว้ " & EIM_Connect_Timeout & " วินาที อาจไม่เพียงพอ", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                End If
            Else
                MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            End If

            Form1.ToolStripStatusLabel3.ForeColor = Color.Black
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"

        Else

            ' The expected value is GetHash over "[" & sub-item 10 & "][" & sub-item 11 & "]".
            ' Only this side is lowercased, so the page's MD5_String value matches only if it is
            ' already lowercase.
            myMD5_Verify = GetHash("[" & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(10).Text & "][" & Form1.ListView2.Items(Form1.ListView2.FocusedItem.Index).SubItems(11).Text & "]")
            myMD5_Verify = LCase(myMD5_Verify)

            myMD5_Original = WebBrowser1.Document.GetElementById("MD5_String").GetAttribute("value")

            If myMD5_Verify = myMD5_Original Then
                myMD5_Message = "[รหัสทั้งสองถูกต้องและตรงกัน]"
                MsgBox("รหัสจากฐานข้อมูล : " & myMD5_Verify & vbCrLf & "รหัสที่พบในเอกสาร : " & myMD5_Original & vbCrLf & vbCrLf & myMD5_Message, vbInformation + vbOKOnly, "ข้อความ: ตรวจสอบเอกสารจากรหัสควบคุม (MD5)")
            Else
                myMD5_Message = "[รหัสทั้งสองมีความแตกต่างกัน]"
                MsgBox("รหัสจากฐานข้อมูล : " & myMD5_Verify & vbCrLf & "รหัสที่พบในเอกสาร : " & myMD5_Original & vbCrLf & vbCrLf & myMD5_Message, vbExclamation + vbOKOnly, "ข้อความ: ตรวจสอบเอกสารจากรหัสควบคุม (MD5)")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Lets the user capture the image again on demand; each click adds at least one to the caption
    ''' counter.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        RefreshPage()

    End Sub

    Private Sub LinkLabel5_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked

        Dim myFile As System.IO.StreamWriter
        Dim myHTML As String

        ' The instruction page is static HTML rebuilt on every click and written out in full, so
        ' no earlier copy is reused.
        myHTML = ""

        myHTML = myHTML & "<HTML><HEAD><TITLE></TITLE></HEAD><BODY><CENTER><BR>"

        myHTML = myHTML & "<H1><FONT color='#0000AA'>Page Layout Instruction</FONT></H1>"
        myHTML = myHTML & "<TABLE cellspacing='0' cellpadding='2' border='1'>"
        myHTML = myHTML & "<TR><TD align='center'><H3><FONT color='#0000FF'>วิธีการปรับปรุงการแสดงผล Header และ Footer ของหน้าเว็บที่จะพิมพ์</FONT></TD></H3></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>1) คลิ๊กขวาที่พื้นที่ว่างๆ ของหน้าเว็บนี้ แล้วเลือกรายการ 'Print preview...'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>2) คลิ๊กไอคอนรูป 'ฟันเฟือง' เพื่อเปิดหน้าต่าง 'Page Setup'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>3) เลือกการแสดงข้อความ Header ที่ตำแหน่งซ้าย, กลางและขวาให้เป็น '-Empty-'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>4) เลือกการแสดงข้อความ Footer เฉพาะที่ตำแหน่งซ้ายและขวาให้เป็น '-Empty-'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>5) เลือกการแสดงข้อความ Footer ที่ตำแหน่งกลางให้เป็น 'Page # of total pages'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>6) จากนั้นให้เปลี่ยนการเลือกจาก 'Page # of total pages' ให้เป็น 'Custom'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>7) และเปลี่ยนคำว่า 'Page' ให้เป็นคำว่า 'หน้าที่' และคำว่า 'of' ให้เป็นคำว่า '/' แล้วกดปุ่ม 'OK'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>8) กดปุ่ม 'Change font' แล้วเลือกรายการ 'Cordia New/Regular/10' จากนั้นกดปุ่ม 'OK'</FONT></TD></TR>"
        myHTML = myHTML & "<TR><TD><FONT color='#0000FF'>9) กดปุ่ม 'OK' อีกครั้ง จากนั้นให้ปิดหน้าต่าง 'Print Preview'</FONT></TD></TR>"
        myHTML = myHTML & "</TABLE>"
        myHTML = myHTML & "<FONT color='#0000AA'><BR>"

        myHTML = myHTML & "[ ทำครั้งแรกเพียงครั้งเดียว | ฟอนต์ใหญ่ให้ Reset IE ]<BR>"

        myHTML = myHTML & "</FONT>"

        myHTML = myHTML & "<CENTER></BODY></HTML>"

        On Error Resume Next

        ' Creates EIM_SystemFolder when Dir finds no such directory, because StreamWriter does not
        ' create missing folders.
        If Dir(EIM_SystemFolder, vbDirectory) = "" Then MkDir(EIM_SystemFolder)

        ' Passing False overwrites any existing file. Because of On Error Resume Next, a failed
        ' write still goes on to launch Internet Explorer with the path.
        myFile = New System.IO.StreamWriter(EIM_SystemFolder & "\EWC_PageSetup.html", False, System.Text.Encoding.UTF8)
        myFile.WriteLine(myHTML) : myFile.Close()

        Process.Start("iexplore.exe", EIM_SystemFolder & "\EWC_PageSetup.html")

    End Sub

End Class
