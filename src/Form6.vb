' Shows a web page in one of two modes picked by markers inside the shared TargetURL string: an
' agreement the user must accept, or a calculation whose results are copied into Form1. Load
' navigates to a server page and waits on the shared DocumentLoadCompleted flag, which the
' DocumentCompleted handler sets. It then answers the page's ControlledCode with ApprovedCode and
' submits. Button1 reads values from the resulting page, and the Closing handler decides whether
' leaving without accepting ends the program. The flag is reset to False before every navigation
' or submit, so each wait covers the load just started.
Imports EIM.Module1
Imports System.ComponentModel

Public Class Form6
    ''' <summary>
    ''' Set True only by Button1 in agreement mode; the Closing handler reads it to let the window
    ''' close normally.
    ''' </summary>
    Dim AcceptAgreement As Boolean
    Private Sub Form6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Reset on every load, so only a click during this showing counts as acceptance.
        AcceptAgreement = False
        Dim Web_ControlledCode As String
        ' Calculation mode keeps the browser at the top left, 16 px narrower and 73 px shorter
        ' than the form, leaving room below for Button1.
        If InStr(1, TargetURL, "|CALCULATIONS=", CompareMethod.Binary) > 0 Then
            WebBrowser1.Location = New Point(0, 0)
            WebBrowser1.Size = New Size(Me.Width - 16, Me.Height - 73)
            ' Centres Button1 horizontally, 16 px left of true centre; e.g. form width 800 and
            ' button width 100 give X = 400 - 50 - 16 = 334.
            Button1.Location = New Point(Me.Width / 2 - Button1.Width / 2 - 16, Button1.Location.Y)
        Else
            WebBrowser1.Dock = DockStyle.Fill
            ' InStr matches substrings, so "|OTHER-AGREEMENT-REVIEW" also takes this branch and
            ' keeps the button.
            If InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) > 0 Then
                Button1.Location = New Point(Me.Width / 2 - Button1.Width / 2 - 16, Button1.Location.Y)
            Else
                ' Modes that are neither calculation nor agreement hide the button panel.
                Panel1.Visible = False
            End If
            ' Review mode drops the control box, so the window is normally left by Button1.
            If InStr(1, TargetURL, "|OTHER-AGREEMENT-REVIEW", CompareMethod.Binary) > 0 Then Me.ControlBox = False
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ตรวจสอบข้อมูลและสถานะการเชื่อมต่อ"

        DocumentLoadCompleted = False
        ' The timeout setting is multiplied by 1000 before it is passed to Wait with the flag.
        WebBrowser1.Navigate(HTTP_Prefix & ALVIVIA_PPAD_ServerURL & URL25)
        Wait(EIM_Connect_Timeout * 1000, DocumentLoadCompleted)

        If InStr(1, TargetURL, "|START", CompareMethod.Binary) > 0 Then
            DeleteTemporaryInternetFilesAfterNavigate()
            MsgBox("กรุณาอ่านข้อมูลข่าวสารใน Special Viewer ที่จะปรากฏถัดต่อจากนี้ด้วย", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "ข้อความ: ยินดีต้อนรับเข้าสู่ระบบ EIM")
        End If

        ' A page titled "EIM" is the expected server page; any other result only shows the warning
        ' below and resets the status.
        If WebBrowser1.DocumentTitle = "EIM" Then
            Form1.ToolStripStatusLabel3.ForeColor = Color.Yellow
            Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: ส่งข้อมูลไปยังเครื่องแม่ข่าย zenratix."
            ' The page's ControlledCode is passed through ApprovedCode, and the answer is posted
            ' back with TargetURL so the server can choose the page to return.
            Web_ControlledCode = WebBrowser1.Document.GetElementById("ControlledCode").GetAttribute("value")
            WebBrowser1.Document.GetElementById("ApprovedCode").SetAttribute("value", ApprovedCode(Web_ControlledCode))
            WebBrowser1.Document.GetElementById("TargetURL").SetAttribute("value", TargetURL) 'ข้อความยืนยัน TargetURL
            DocumentLoadCompleted = False
            WebBrowser1.Document.GetElementById("Submit").InvokeMember("click") 'ส่ง
            Wait(EIM_Invoked_Timeout * 1000, DocumentLoadCompleted)
            If InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) > 0 Then
                ' Fills the identity text: a fixed prefix, the name from Form1.TextBox7, the user
                ' code from TextBox3 and MacAddress, each on its own CR LF line.
                WebBrowser1.Document.GetElementById("NameSurname").SetAttribute("value", "ข้าพเจ้า" & Chr(13) & Chr(10) & Form1.TextBox7.Text & Chr(13) & Chr(10) & "[รหัสผู้ใช้: " & Form1.TextBox3.Text & "]" & Chr(13) & Chr(10) & "ใช้บริการจากเครื่อง Physical Address: " & MacAddress & "")
                ' Review mode only shows the filled page; the other agreement mode submits form 0
                ' and refills the field on the page that comes back.
                If InStr(1, TargetURL, "|OTHER-AGREEMENT-REVIEW", CompareMethod.Binary) > 0 Then
                    DeleteTemporaryInternetFilesAfterNavigate()
                Else
                    DocumentLoadCompleted = False
                    WebBrowser1.Document.Forms(0).InvokeMember("submit")
                    Wait(EIM_Invoked_Timeout * 1000, DocumentLoadCompleted)
                    DeleteTemporaryInternetFilesAfterNavigate()
                    WebBrowser1.Document.GetElementById("NameSurname").SetAttribute("value", "ข้าพเจ้า" & Chr(13) & Chr(10) & Form1.TextBox7.Text & Chr(13) & Chr(10) & "[รหัสผู้ใช้: " & Form1.TextBox3.Text & "]" & Chr(13) & Chr(10) & "ใช้บริการจากเครื่อง Physical Address: " & MacAddress & "")
                End If
                ' A non-empty MacAddress on the page halves the width and moves the form right by
                ' a quarter of the old width; e.g. width 800 at Left 100 becomes width 400 at Left
                ' 300.
                If WebBrowser1.Document.GetElementById("MacAddress").GetAttribute("value") <> "" Then
                    Me.Width = Me.Width / 2
                    Me.Left = Me.Left + Me.Width / 2
                End If
            Else
                DeleteTemporaryInternetFilesAfterNavigate()
            End If
        Else
            MsgBox("ไม่พบ 'ที่อยู่เครื่องแม่ข่าย zenratix.'", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        End If

        Form1.ToolStripStatusLabel3.ForeColor = Color.Black
        Form1.ToolStripStatusLabel3.Text = "สถานะดำเนินการ: -"
    End Sub
    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        ' Runs after each finished load; setting the flag ends the wait in Load.
        DeleteTemporaryInternetFiles()
        DocumentLoadCompleted = True
    End Sub
    Private Sub Form6_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Repeats the Load layout on every resize; agreement modes only re-centre the button.
        If InStr(1, TargetURL, "|CALCULATIONS=", CompareMethod.Binary) > 0 Then
            WebBrowser1.Location = New Point(0, 0)
            WebBrowser1.Size = New Size(Me.Width - 16, Me.Height - 73)
            Button1.Location = New Point(Me.Width / 2 - Button1.Width / 2 - 16, Button1.Location.Y)
        ElseIf InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) > 0 Then
            Button1.Location = New Point(Me.Width / 2 - Button1.Width / 2 - 16, Button1.Location.Y)
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any runtime error, for example a missing page element, lands at Failed. In the agreement
        ' that ends the program; in the calculation the error is shown and the window stays.
        On Error GoTo Failed
        If InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) > 0 Then
            ' An empty identity field counts as removed and goes to Failed, which ends the program
            ' in agreement mode.
            If WebBrowser1.Document.GetElementById("NameSurname").GetAttribute("value") = "" Then
                GoTo Failed
            Else
                ' Verified users may accept only if the page's MacAddress equals this machine's or
                ' is empty; the acceptance is logged with the EULAVersion value passed to inString
                ' with a space and 2.
                If UserTypeVerification = True Then
                    If MacAddress = WebBrowser1.Document.GetElementById("MacAddress").GetAttribute("value") Or WebBrowser1.Document.GetElementById("MacAddress").GetAttribute("value") = "" Then
                        AcceptAgreement = True
                        Form1.CreatingTransaction("ใช้บริการจากเครื่อง Physical Address: " & MacAddress & " ได้อ่านและยอมรับ EULA_" & inString(WebBrowser1.Document.GetElementById("EULAVersion").GetAttribute("value"), " ", 2))
                        Me.Close()
                    Else
                        MsgBox("ตรวจพบ Physical Address ไม่ตรงกับที่บันทึกใช้งานครั้งแรก" & Chr(13) & Chr(10) & "กรุณาติดต่อผู้ดูแลระบบเพื่อยืนยันสิทธิ์การใช้งานของรหัสผู้ใช้", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                        DeleteTemporaryInternetFilesAfterNavigate()
                        End
                    End If
                Else
                    ' Users who are not verified accept without the MacAddress check.
                    AcceptAgreement = True : Me.Close()
                End If
            End If
        Else
            ' Cancel leaves everything unchanged and the window open.
            If MsgBox("ระบบจะไม่ให้แก้ไขค่าในช่อง 'จำนวนเงินค่าสินค้า' อีกต่อไป, คุณแน่ใจหรือไม่?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ข้อความ: การยอมรับจำนวนเงินที่คำนวณได้นี้") = MsgBoxResult.Ok Then
                ' "N/A" in TotalEnergy_EWC and an empty Payment_Next each block acceptance with
                ' their own message.
                If WebBrowser1.Document.GetElementById("TotalEnergy_EWC").GetAttribute("value") = "N/A" Then
                    MsgBox("คุณยังไม่ได้แจ้งปริมาณพลังงานไฟฟ้าต่อ zenratix. ในระบบ ALVIVIA Web Confirm", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                ElseIf WebBrowser1.Document.GetElementById("Payment_Next").GetAttribute("value") = "" Then
                    MsgBox("คุณยังไม่ได้ทำการคำนวณ", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
                Else
                    ' Fund entries of IPP or SPP copy TotalEnergy_EWC; electricity entries of SPP
                    ' Non firm copy the sum of the two energies, e.g. "1200.5" and "300" give
                    ' 1500.5; other entries leave TextBox70 as it is.
                    If InStr(1, TargetURL, "[กองทุน]", CompareMethod.Binary) > 0 And (InStr(1, TargetURL, "[IPP", CompareMethod.Binary) > 0 Or InStr(1, TargetURL, "[SPP", CompareMethod.Binary) > 0) Then
                        ' "* 1" turns the page text into a number; non-numeric text raises an
                        ' error and goes to Failed.
                        Form1.TextBox70.Text = WebBrowser1.Document.GetElementById("TotalEnergy_EWC").GetAttribute("value") * 1
                        Form1.ComboBox30.Text = "บาท"
                    ElseIf InStr(1, TargetURL, "[ไฟฟ้า]", CompareMethod.Binary) > 0 And InStr(1, TargetURL, "[SPP Non firm", CompareMethod.Binary) > 0 Then
                        Form1.TextBox70.Text = ((WebBrowser1.Document.GetElementById("CalEnergy_PK").GetAttribute("value") * 1) + (WebBrowser1.Document.GetElementById("CalEnergy_OP").GetAttribute("value") * 1))
                        Form1.ComboBox30.Text = "บาท"
                    End If
                    ' After copying the payment and both reference values, Button49 is disabled
                    ' and TextBox54 made read-only, so the accepted amount can no longer be
                    ' edited.
                    Form1.TextBox54.Text = WebBrowser1.Document.GetElementById("Payment_Next").GetAttribute("value") * 1
                    Form1.REF_CAL_LAST = WebBrowser1.Document.GetElementById("REF_CAL_LAST").GetAttribute("value")
                    Form1.REF_CAL_PREV = WebBrowser1.Document.GetElementById("REF_CAL_PREV").GetAttribute("value")
                    Form1.Button49.Enabled = False : Form1.TextBox54.ReadOnly = True
                    ' IPP and SPP entries with a payment are offered the VAT rate at ComboBox17
                    ' index 1.
                    If InStr(1, TargetURL, "[IPP", CompareMethod.Binary) > 0 Or InStr(1, TargetURL, "[SPP", CompareMethod.Binary) > 0 Then
                        If Form1.TextBox54.Text <> "" Then
                            If MsgBox("คุณต้องการกำหนดค่า %VAT เท่ากับ " & Form1.ComboBox17.Items(1) & " หรือไม่?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "ข้อความ: การกำหนดค่า %VAT โดยอัตโนมัติ") = MsgBoxResult.Ok Then
                                Form1.ComboBox17.SelectedIndex = 1
                            End If
                        End If
                    End If

                    Me.Close()
                End If
            End If
        End If
        Exit Sub
Failed:
        ' The GoTo from the empty identity field happens only in agreement mode, so here
        ' Err.Description always comes from a runtime error.
        If InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) = 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
            Exit Sub
        End If
        ' Reached by the empty identity field or by any error in agreement mode; the cache is
        ' cleared and the program ends.
        MsgBox("คุณลบข้อความยืนยันตัวบุคคลใน EULA" & Chr(13) & Chr(10) & "ดังนั้น คุณจึงถูกบังคับต้องออกจากระบบ!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "คำเตือน: ไม่สามารถดำเนินการต่อได้!")
        DeleteTemporaryInternetFilesAfterNavigate()
        End
    End Sub
    Private Sub Form6_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' Only agreement modes guard closing; the calculation window closes freely.
        If InStr(1, TargetURL, "|OTHER-AGREEMENT", CompareMethod.Binary) > 0 Then
            If AcceptAgreement = True Then
                e.Cancel = False
            Else
                ' Closing an agreement that is not a review without accepting calls
                ' Form1.DelToken, clears the cache and ends the program.
                If InStr(1, TargetURL, "|OTHER-AGREEMENT-REVIEW", CompareMethod.Binary) > 0 Then
                    e.Cancel = False
                Else
                    Form1.DelToken()
                    DeleteTemporaryInternetFilesAfterNavigate()
                    End
                End If
            End If
        End If
    End Sub
End Class
