''' <summary>
''' Holds the program's shared state as public module fields and supplies the startup path plus
''' helper routines used across the forms. Main sets the browser engine variable, loads Setting.txt
''' through ReadSystemTxt into the server and timeout fields, makes the primary host the active
''' server, then runs Form1. WriteSystemTxt saves those same fields back in the key format that
''' ReadSystemTxt parses. The column helpers treat a string as fields split on a one-character
''' separator, and ReadSystemTxt uses inString to split each setting at its equals sign. The other
''' helpers cover hashing, input checks, a message-pumping wait, a reversible substitution for Thai
''' consonants, and spelling amounts and dates in Thai.
''' </summary>
Module Module1

    Public Swatch As Stopwatch = New Stopwatch() 'new object

    ''' <summary>
    ''' WriteSystemTxt writes this value in brackets as the first line of Setting.txt. ReadSystemTxt
    ''' matches no key on that line, so the line is ignored when read back.
    ''' </summary>
    Public AppVersion As String = "EIM-1014"
    Public EIM_DocumentsFolder As String = "C:\ALVIVIA\EIM\Documents"
    ''' <summary>
    ''' Folder that holds Setting.txt. WriteSystemTxt creates it when it is missing, while
    ''' ReadSystemTxt only reads from it.
    ''' </summary>
    Public EIM_SystemFolder As String = "C:\ALVIVIA\EIM\System"
    Public Folder_DAT_History As String = "C:\ALVIVIA\History"

    Public HTTP_Prefix As String = "http://"
    ''' <summary>
    ''' Active server host. Main overwrites it with the primary host below once ReadSystemTxt has
    ''' run, so its initial value never survives startup.
    ''' </summary>
    Public ALVIVIA_PPAD_ServerURL As String = "www.server1.example"
    ''' <summary>
    ''' Primary and secondary hosts. The plain server key in Setting.txt sets both to one value,
    ''' while the keys ending in _1 and _2 set one host each.
    ''' </summary>
    Public ALVIVIA_PPAD_ServerURL_1 As String = "www.server1.example"
    Public ALVIVIA_PPAD_ServerURL_2 As String = "www.server2.example"

    ''' <summary>
    ''' These settings are kept as strings and turned into numbers with "* 1" where arithmetic is
    ''' needed. After ReadSystemTxt, the timeout holds the file's value plus the incremental step
    ''' (the defaults give 10 + 5 = 15).
    ''' </summary>
    Public EIM_Connect_Timeout As String = "10"
    ''' <summary>
    ''' Saved and read under a key spelled with an extra underscore, Retry_Connection, so the field
    ''' name itself never appears in Setting.txt.
    ''' </summary>
    Public EIM_RetryConnection As String = "2"
    Public EIM_IncrementalStep As String = "5"
    ''' <summary>
    ''' Not read from or written to Setting.txt by the routines here.
    ''' </summary>
    Public EIM_Invoked_Timeout As String = "2"

    Public URL00 As String = "/sppx/EIM/News/welcome.asp"
    Public URL01 As String = "/sppx/EIM/News/index_prompt.asp"
    Public URL02 As String = "/sppx/EIM/About/index.asp"
    Public URL03 As String = "/sppx/EIM/Setting/ALVIVIAVendorDetailLists_Unicode_Title.txt"
    Public URL03_EN As String = "/sppx/EIM/Setting/ALVIVIAVendorDetailLists_Unicode.txt"
    Public URL04 As String = "/sppx/EIM/Setting/ALVIVIACustomerDetailLists_Unicode.txt"
    Public URL05 As String = "/sppx/EIM/Setting/sync_date_time.asp"
    Public URL06 As String = "/sppx/EIM/Setting/user_details_prompt_encoded.asp"
    Public URL07 As String = "/sppx/EIM/Setting/vendor_details_prompt.asp"
    Public URL08 As String = "/sppx/EIM/Setting/transaction_details_prompt.asp"
    Public URL09 As String = "/sppx/EIM/Setting/webboard_prompt.asp"
    Public URL10 As String = "/sppx/EIM/Setting/UserDetails.txt"
    Public URL10_EN As String = "/sppx/EIM/Setting/UserDetails_Encoded.txt"
    Public URL11 As String = "/sppx/EIM/Setting/DefaultSearchKeyword_Unicode.txt"
    Public URL12 As String = "/sppx/EIM/Setting/yearmonth_prompt.asp"
    Public URL13 As String = "/sppx/EIM/Setting/YearMonth.txt"
    Public URL14 As String = "/sppx/EIM/Setting/document_prompt.asp"
    Public URL15 As String = "/sppx/EIM/Setting/MailConfig_Encoded.txt"
    Public URL16 As String = "/sppx/EIM/History/LastAccount/"
    Public URL17 As String = "/sppx/EIM/Setting/Templates/PAGE14_RTF2TXT_SWAP_BE.txt"
    Public URL18 As String = "/sppx/EIM/Setting/Templates/PAGE15_RTF2TXT_BE.txt"
    Public URL18_TH As String = "/sppx/EIM/Setting/Templates/PAGE15_RTF2TXT_THAI_BE.txt"
    Public URL19 As String = "/sppx/EIM/Setting/Templates/PAGE16_"
    Public URL20 As String = "/sppx/EIM/Setting/OnlinePolicy.txt"
    Public URL21 As String = "/sppx/EIM/Setting/document_search.asp"
    Public URL22 As String = "/sppx/EIM/Others/index_login.asp"
    Public URL22_AM As String = "/sppx/EIM/Others/admin_login.asp"
    Public URL23 As String = "/sppx/EIM/Cheque/cheque_prompt.asp"
    Public URL23_RL As String = "/sppx/EIM/Cheque/cheque_prompt_reload.asp"
    Public URL23_DX As String = "/sppx/EIM/Cheque/disclaimers.txt"
    Public URL24 As String = "/sppx/EIM/Setting/document_editing_prompt_editor.asp"
    Public URL25 As String = "/sppx/EIM/Setting/view_table_details_prompt.asp"
    Public URL26 As String = "/sppx/EIM/Attachment/uploadfile1.asp"
    Public URL26_XX As String = "/sppx/EIM/Attachment/Upload01_2.aspx"
    Public URL26_MX As String = "/sppx/EIM/Attachment/MaxUploadedFiles.txt"
    Public URL27 As String = "/sppx/EIM/Attachment/Files/Document"
    Public URL27_WB As String = "/sppx/EIM/Attachment/Files/Webboard"
    Public URL27_WC As String = "/sppx/EIM/Attachment/Files/EWC"
    Public URL28 As String = "/sppx/EIM/Setting/tracer.txt"
    Public URL29 As String = "/sppx/EIM/Instant/index.asp"
    Public URL30 As String = "/sppx/EIM/Setting/user_details_search_md5.asp"
    Public URL31 As String = "/sppx/EIM/Transferring/Data"
    Public URL32 As String = "/sppx/EIM/Version/eim.html"
    Public URL33 As String = "/sppx/EIM/WebConfirm/webconfirm_prompt.asp"
    Public URL34 As String = "/sppx/EIM/WebConfirm/searching_prompt.asp"
    Public URL35 As String = "/sppx/EIM/WebConfirm/edit_prompt.asp"
    Public URL36 As String = "/sppx/EIM/WebConfirm/modify_prompt.asp"
    Public URL37 As String = "/sppx/EIM/WebConfirm/EWC_Details.asp"
    Public URL38 As String = "/sppx/EIM/WebConfirm/EWC_Prompt.asp"
    Public URL39 As String = "/sppx/EIM/WebConfirm/Files"
    Public URL40 As String = "/sppx/EIM/Setting/vendor_details_search.asp"
    Public URL41 As String = "/sppx/EIM/Setting/OptionStock.txt"
    Public URL42 As String = "/sppx/EIM/Annunciator/index.asp"
    Public URL43 As String = "/sppx/EIM/Setting/UserTypeVerification.txt"
    Public URL44 As String = "/sppx/EIM/Token/get_token_prompt.asp"
    Public URL45 As String = "/sppx/EIM/Token/del_token_prompt.asp"
    Public URL46 As String = "/sppx/EIM/Calculations/cal_prompt.asp"
    Public URL47 As String = "/sppx/EIM/Setting/Templates/PAGE17_"
    Public URL48 As String = "/sppx/EIM/ldap/index.asp"
    Public URL49 As String = "/sppx/EIM/Setting/text_search.asp"

    Public DiffTimeMessages As String = ""
    Public DocumentLoadCompleted As Boolean = False
    Public INC_QRCode_FileName As Integer = 0

    Public SelectedUserText As String = ""

    Public QRCodeText As String = ""
    Public PPAorPDF As String = "OTR"
    Public INVorDC2 As String = "OTR"
    Public P_RTF As String = ""
    Public DocDetails As String = "", GetDoc As String = "", DocFilter As String = "*"
    Public LoadBillingwareFrom As String = "ALL"
    Public LoadBillingwareSite As String = "ThisPC"
    Public TargetURL As String = "http://www.company.example"
    Public ModifiedApplication As Boolean = False
    Public ModifiedTxInvNumber As String = ""
    Public ModifiedInvoiceDate As String = ""
    Public ModifiedTxInvNumber_Previous As String = ""
    Public MaxUploadedFiles As Integer = 5
    Public ReferQuantity As String = "0.000"
    ''' <summary>
    ''' Holds the last process started by ActivateDeleteTemporaryInternetFilesProcess and stays
    ''' Nothing until that runs. DeleteTemporaryInternetFilesAfterNavigate reads its HasExited, so
    ''' activation must happen first.
    ''' </summary>
    Public myProcess As Process

    Public idoc_public As String = ""
    Public mode_public As String = ""
    Public page_public As String = ""
    Public work_public As String = ""
    Public text_public As String = ""
    Public user_public As String = ""
    Public task_public As String = ""
    Public data_sender As String = ""
    Public UserTypeVerification As Boolean = True

    ''' <summary>
    ''' ApprovedCode appends this after the dash, so its result changes whenever this field changes.
    ''' </summary>
    Public RandomToken As String = ""
    Public MacAddress As String = ""

    ''' <summary>
    ''' One shared start-info object; each activation overwrites the same four properties before
    ''' starting a process.
    ''' </summary>
    Public ProcessProperties As New ProcessStartInfo()

    Public PAGE01_PenSignature As Boolean = True
    Public PAGE03_PenSignature As Boolean = True

    ''' <summary>
    ''' Returns the MD5 digest of the input's UTF-8 bytes as uppercase hex, two characters per byte,
    ''' so the result is always 32 characters long.
    ''' </summary>
    Function GetHash(ByVal theInput As String) As String
        Using hash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim data As Byte() = hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(theInput))
            Dim sBuilder As New System.Text.StringBuilder()
            Dim i As Integer
            For i = 0 To data.Length - 1
                ' "X2" pads each byte to two digits, so a byte of 10 becomes "0A" rather than "A",
                ' which keeps the length fixed.
                sBuilder.Append(data(i).ToString("X2"))
            Next i
            Return sBuilder.ToString()
        End Using

    End Function

    ''' <summary>
    ''' Starts rundll32 with no window, using the shown arguments, and keeps the Process so later
    ''' calls can tell whether it has finished.
    ''' </summary>
    Sub ActivateDeleteTemporaryInternetFilesProcess()
        ProcessProperties.FileName = "rundll32.exe"
        ProcessProperties.Arguments = "InetCpl.cpl,ClearMyTracksByProcess 8"
        ProcessProperties.CreateNoWindow = True
        ProcessProperties.WindowStyle = ProcessWindowStyle.Hidden
        myProcess = Process.Start(ProcessProperties)
    End Sub

    ''' <summary>
    ''' Starts a new run only after the previous one has exited, so calls through this sub do not
    ''' overlap a run that is still going.
    ''' </summary>
    Sub DeleteTemporaryInternetFilesAfterNavigate()
        If myProcess.HasExited Then
            ActivateDeleteTemporaryInternetFilesProcess()
        End If
    End Sub

    Sub DeleteTemporaryInternetFiles()
    End Sub

    ''' <summary>
    ''' Returns a code for the first forbidden character class found: 0 none, 1 space, 2 tab, 3
    ''' backslash, 4 pipe, 5 caret, 6 any of the listed punctuation. The tests run in this order, so
    ''' "a b!" returns 1 even though it also contains "!". Empty input returns 0, and characters
    ''' such as ".", "-", "_" and "/" are not tested at all.
    ''' </summary>
    Function CheckConstrainInput(ByVal InputString As String) As Integer
        CheckConstrainInput = 0
        If InStr(1, InputString, " ") > 0 Then 'Space Bar
            CheckConstrainInput = 1
        ElseIf InStr(1, InputString, vbTab) > 0 Then
            CheckConstrainInput = 2
        ElseIf InStr(1, InputString, "\") > 0 Then
            CheckConstrainInput = 3
        ElseIf InStr(1, InputString, "|") > 0 Then
            CheckConstrainInput = 4
        ElseIf InStr(1, InputString, "^") > 0 Then
            CheckConstrainInput = 5
        ElseIf InStr(1, InputString, "!") > 0 Then
            ' Every remaining punctuation branch shares code 6, so a caller cannot tell which of
            ' these characters matched.
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "@") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "#") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "$") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "%") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "&") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "*") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "(") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, ")") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "+") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "=") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "{") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "}") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "[") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "]") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "'") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, """") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, ";") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, ":") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "?") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, ",") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, "<") > 0 Then
            CheckConstrainInput = 6
        ElseIf InStr(1, InputString, ">") > 0 Then
            CheckConstrainInput = 6
        End If
    End Function

    Sub Main()
        ' The variable is set only when it is absent, so a value already in the environment is
        ' kept.
        If Environment.GetEnvironmentVariable("MONO_BROWSER_ENGINE") Is Nothing Then Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")
        ' Settings must load before the next line so that a primary host from Setting.txt, not the
        ' built-in default, becomes the active server.
        ReadSystemTxt()
        ALVIVIA_PPAD_ServerURL = ALVIVIA_PPAD_ServerURL_1
        ' Blocks on Form1's message loop until that form closes.
        Application.Run(Form1)
    End Sub

    ''' <summary>
    ''' Busy-waits up to T_Interval milliseconds while pumping Windows messages, so the UI keeps
    ''' responding. ForceOut is ByRef, so an event handler that runs inside DoEvents can set the
    ''' caller's flag and end the wait early. A zero or negative interval returns at once, without
    ''' pumping any messages.
    ''' </summary>
    Sub Wait(ByVal T_Interval As Integer, ByRef ForceOut As Boolean)
        Dim Temp As Stopwatch = New Stopwatch()
        Temp.Start() 'start the timer
        Do While Temp.ElapsedMilliseconds < T_Interval
            System.Windows.Forms.Application.DoEvents()
            ' The flag is tested only after DoEvents, so a flag that is already True still costs
            ' one round of message pumping.
            If ForceOut = True Then
                Exit Do
            End If
        Loop
        Temp.Stop()
    End Sub

    ''' <summary>
    ''' Maps a digit string 0 to 9 to one fixed four-digit code from the table, then appends "-" and
    ''' RandomToken. Any other numeric value, such as "12" or "2.5", keeps "0000", so the result is
    ''' "0000-" followed by the token.
    ''' </summary>
    Function ApprovedCode(ByVal ControlledCode As String) As String

        ApprovedCode = "0000"
        ' "* 1" converts the string numerically before matching, so text that is not a number
        ' throws here instead of falling through to "0000".
        Select Case ControlledCode * 1
            Case 0
                ApprovedCode = "8562"
            Case 1
                ApprovedCode = "3520"
            Case 2
                ApprovedCode = "2488"
            Case 3
                ApprovedCode = "2228"
            Case 4
                ApprovedCode = "9959"
            Case 5
                ApprovedCode = "6800"
            Case 6
                ApprovedCode = "9668"
            Case 7
                ApprovedCode = "5050"
            Case 8
                ApprovedCode = "6212"
            Case 9
                ApprovedCode = "4201"
        End Select
        ApprovedCode = ApprovedCode + "-" + RandomToken
    End Function

    Sub ReadSystemTxt()
        ' If Setting.txt is missing, the failed open leaves inFile Nothing and each ReadLine error
        ' is skipped with FF still Nothing. The loop then ends on its first test and every field
        ' keeps its default.
        On Error Resume Next
        Dim FF As String
        Dim inFile As New System.IO.StreamReader(EIM_SystemFolder + "\Setting.txt")
        Do
            FF = inFile.ReadLine
            ' Each line is split by inString into field 1 (the key) and field 2 (the value), and
            ' both are trimmed. A value that contains a second "=" is cut at it, so "A = b=c"
            ' yields "b".
            If Trim(inString(FF, "=", 1)) = "ALVIVIA_PPAD_ServerURL" Then
                ALVIVIA_PPAD_ServerURL_1 = Trim(inString(FF, "=", 2))
                ALVIVIA_PPAD_ServerURL_2 = Trim(inString(FF, "=", 2))
            Else
                ' The plain key sets both hosts, but a _1 or _2 line can still override one of
                ' them, whichever order the lines come in.
                If Trim(inString(FF, "=", 1)) = "ALVIVIA_PPAD_ServerURL_1" Then
                    ALVIVIA_PPAD_ServerURL_1 = Trim(inString(FF, "=", 2))
                End If
                If Trim(inString(FF, "=", 1)) = "ALVIVIA_PPAD_ServerURL_2" Then
                    ALVIVIA_PPAD_ServerURL_2 = Trim(inString(FF, "=", 2))
                End If
            End If
            If Trim(inString(FF, "=", 1)) = "EIM_Connect_Timeout" Then
                EIM_Connect_Timeout = Trim(inString(FF, "=", 2))
            End If
            If Trim(inString(FF, "=", 1)) = "EIM_Retry_Connection" Then
                EIM_RetryConnection = Trim(inString(FF, "=", 2))
            End If
            If Trim(inString(FF, "=", 1)) = "EIM_Incremental_Step" Then
                EIM_IncrementalStep = Trim(inString(FF, "=", 2))
            End If
        Loop Until FF Is Nothing
        ' Adds the step once per call, so a file value of 10 with a step of 5 leaves "15" in
        ' memory. If the file has no timeout key, a second call adds the step again to the already
        ' raised value.
        EIM_Connect_Timeout = EIM_Connect_Timeout * 1 + EIM_IncrementalStep * 1
        inFile.Close()
    End Sub

    Sub WriteSystemTxt()
        On Error Resume Next
        ' Dir with vbDirectory returns "" when the folder does not exist, so the folder is created
        ' before the writer opens the file.
        If Dir(EIM_SystemFolder, vbDirectory) = "" Then MkDir(EIM_SystemFolder)

        ' False overwrites the whole file, so any line this sub does not write is lost.
        Dim outFile As New System.IO.StreamWriter(EIM_SystemFolder + "\Setting.txt", False)
        outFile.WriteLine("[" + AppVersion + "]")
        outFile.WriteLine("ALVIVIA_PPAD_ServerURL_1 = " + ALVIVIA_PPAD_ServerURL_1)
        outFile.WriteLine("ALVIVIA_PPAD_ServerURL_2 = " + ALVIVIA_PPAD_ServerURL_2)
        ' Subtracts the step that ReadSystemTxt added, so an in-memory 15 with a step of 5 is
        ' stored as 10 and the read/write round trip stays stable. "&" joins the result because
        ' the expression is numeric.
        outFile.WriteLine("EIM_Connect_Timeout = " & (EIM_Connect_Timeout * 1 - EIM_IncrementalStep * 1))
        outFile.WriteLine("EIM_Retry_Connection = " + EIM_RetryConnection)
        outFile.WriteLine("EIM_Incremental_Step = " + EIM_IncrementalStep)
        outFile.Close()

    End Sub

    ''' <summary>
    ''' Walks the text one character at a time and replaces each Thai consonant in the table with a
    ''' two-character sequence that starts with "?". Every other character, including Thai vowels,
    ''' tone marks and digits, is copied unchanged, so the output grows by one character per
    ''' replaced consonant.
    ''' </summary>
    Function EncodeText(ByVal Textin As String) As String
        Dim I As Integer
        Dim OUT As String
        Dim Word As String

        OUT = ""
        For I = 1 To Len(Textin)
            Word = Mid(Textin, I, 1)
            Select Case Word
                Case "ก"
                    OUT = OUT + "?d"
                Case "ข"
                    OUT = OUT + "?-"
                Case "ฃ"
                    OUT = OUT + "?\"
                Case "ค"
                    OUT = OUT + "?8"
                Case "ฅ"
                    OUT = OUT + "?|"
                Case "ฆ"
                    OUT = OUT + "?S"
                Case "ง"
                    OUT = OUT + "?'"
                Case "จ"
                    OUT = OUT + "?0"
                Case "ฉ"
                    OUT = OUT + "?C"
                Case "ช"
                    OUT = OUT + "?="
                Case "ซ"
                    OUT = OUT + "?:"
                Case "ฌ"
                    OUT = OUT + "?G"
                Case "ญ"
                    OUT = OUT + "?P"
                Case "ฎ"
                    OUT = OUT + "?E"
                Case "ฏ"
                    OUT = OUT + "?D"
                Case "ฐ"
                    OUT = OUT + "?{"
                Case "ฑ"
                    OUT = OUT + "?R"
                Case "ฒ"
                    OUT = OUT + "?<"
                Case "ณ"
                    OUT = OUT + "?I"
                Case "ด"
                    OUT = OUT + "?f"
                Case "ต"
                    OUT = OUT + "?9"
                Case "ถ"
                    OUT = OUT + "?5"
                Case "ท"
                    OUT = OUT + "?m"
                Case "ธ"
                    OUT = OUT + "?T"
                Case "น"
                    OUT = OUT + "?o"
                Case "บ"
                    OUT = OUT + "?["
                Case "ป"
                    OUT = OUT + "?x"
                Case "ผ"
                    OUT = OUT + "?z"
                Case "ฝ"
                    OUT = OUT + "?/"
                Case "พ"
                    OUT = OUT + "?r"
                Case "ฟ"
                    OUT = OUT + "?a"
                Case "ภ"
                    OUT = OUT + "?4"
                Case "ม"
                    OUT = OUT + "?,"
                Case "ย"
                    OUT = OUT + "?p"
                Case "ร"
                    OUT = OUT + "?i"
                Case "ล"
                    OUT = OUT + "?]"
                Case "ว"
                    OUT = OUT + "?;"
                Case "ศ"
                    OUT = OUT + "?L"
                Case "ษ"
                    OUT = OUT + "?K"
                Case "ส"
                    OUT = OUT + "?l"
                Case "ห"
                    OUT = OUT + "?s"
                Case "ฬ"
                    OUT = OUT + "?>"
                Case "อ"
                    OUT = OUT + "?v"
                Case "ฮ"
                    OUT = OUT + "?V"
                Case Else
                    OUT = OUT + Mid(Textin, I, 1)
            End Select
        Next
        EncodeText = OUT
    End Function

    ''' <summary>
    ''' Reverses EncodeText with one Replace per pair. The order of the Replace calls does not
    ''' matter, because each result is a Thai letter that cannot start another pair. The round trip
    ''' holds only when the original text already contains none of these "?" pairs, since decoding
    ''' cannot tell them apart from pairs it produced.
    ''' </summary>
    Function DecodeText(ByVal Textin As String) As String
        Dim OUT As String

        OUT = ""

        OUT = Textin
        OUT = Replace(OUT, "?d", "ก")
        OUT = Replace(OUT, "?-", "ข")
        OUT = Replace(OUT, "?\", "ฃ")
        OUT = Replace(OUT, "?8", "ค")
        OUT = Replace(OUT, "?|", "ฅ")
        OUT = Replace(OUT, "?S", "ฆ")
        OUT = Replace(OUT, "?'", "ง")
        OUT = Replace(OUT, "?0", "จ")
        OUT = Replace(OUT, "?C", "ฉ")
        OUT = Replace(OUT, "?=", "ช")
        OUT = Replace(OUT, "?:", "ซ")
        OUT = Replace(OUT, "?G", "ฌ")
        OUT = Replace(OUT, "?P", "ญ")
        OUT = Replace(OUT, "?E", "ฎ")
        OUT = Replace(OUT, "?D", "ฏ")
        OUT = Replace(OUT, "?{", "ฐ")
        OUT = Replace(OUT, "?R", "ฑ")
        OUT = Replace(OUT, "?<", "ฒ")
        OUT = Replace(OUT, "?I", "ณ")
        OUT = Replace(OUT, "?f", "ด")
        OUT = Replace(OUT, "?9", "ต")
        OUT = Replace(OUT, "?5", "ถ")
        OUT = Replace(OUT, "?m", "ท")
        OUT = Replace(OUT, "?T", "ธ")
        OUT = Replace(OUT, "?o", "น")
        OUT = Replace(OUT, "?[", "บ")
        OUT = Replace(OUT, "?x", "ป")
        OUT = Replace(OUT, "?z", "ผ")
        OUT = Replace(OUT, "?/", "ฝ")
        OUT = Replace(OUT, "?r", "พ")
        OUT = Replace(OUT, "?a", "ฟ")
        OUT = Replace(OUT, "?4", "ภ")
        OUT = Replace(OUT, "?,", "ม")
        OUT = Replace(OUT, "?p", "ย")
        OUT = Replace(OUT, "?i", "ร")
        OUT = Replace(OUT, "?]", "ล")
        OUT = Replace(OUT, "?;", "ว")
        OUT = Replace(OUT, "?L", "ศ")
        OUT = Replace(OUT, "?K", "ษ")
        OUT = Replace(OUT, "?l", "ส")
        OUT = Replace(OUT, "?s", "ห")
        OUT = Replace(OUT, "?>", "ฬ")
        OUT = Replace(OUT, "?v", "อ")
        OUT = Replace(OUT, "?V", "ฮ")
        DecodeText = OUT
    End Function

    ''' <summary>
    ''' Spells a numeric amount string in Thai words with a currency unit. The first loop counts
    ''' integer digits into control and characters after the point into HaveBill. The second loop
    ''' emits a digit word and then a place word for the current control value, decrementing control
    ''' on each non-comma character, so control reaches 0 at the point and goes negative over the
    ''' fraction. The unit "บาท" gets Thai unit words; any other unit is wrapped in brackets, as
    ''' "[USD]" and "[USD/100]". Place words exist for up to nine integer digits.
    ''' </summary>
    Function Conversion(ByVal base As String, ByVal CurrencyUnit As String) As String
        Dim I, control, HaveBill, MaxBill As Integer
        Dim f As Integer
        Conversion = ""
        MaxBill = Len(base)
        control = 0
        HaveBill = -1
        f = 0

        ' Example: for "1,234.50", commas are skipped, leaving control at 4 and HaveBill at 2.
        For I = 1 To MaxBill
            If Mid(base, I, 1) = "." Or Not HaveBill = -1 Then
                HaveBill = HaveBill + 1
            Else
                If Not Mid(base, I, 1) = "," Then
                    control = control + 1
                End If
            End If
        Next

        For I = 1 To MaxBill
            ' And binds tighter than Or, so this test means a tens position: control 8 or 2, or
            ' the first fraction digit. A non-zero digit there sets f, which lets a following
            ' units "1" read as เอ็ด.
            If control = 8 Or control = 2 Or HaveBill = 2 And control < 0 Then
                If Mid(base, I, 1) * 1 <> 0 Then
                    f = 1
                End If
            End If

            Select Case Mid(base, I, 1)
                Case "1"
                    ' A tens "1" jumps straight to the place word, so 10 reads สิบ rather than
                    ' หนึ่งสิบ. In the fraction, "x.10" likewise gives สิบสตางค์.
                    If control = 8 Or control = 2 Or HaveBill = 2 And control < 0 Then GoTo end_it_for
                    If f = 0 Then
                        Conversion = Conversion + "หนึ่ง"
                    Else
                        ' A units "1" after a non-zero tens digit becomes เอ็ด; after a zero it
                        ' stays หนึ่ง. Tracing "21.00" gives ยี่สิบเอ็ดบาทถ้วน.
                        If (control = 7 Or control = 1 Or HaveBill = 1 And control < 0) And Not (Mid(base, I - 1, 1) = "0") Then
                            Conversion = Conversion + "เอ็ด"
                        Else
                            Conversion = Conversion + "หนึ่ง"
                        End If

                        f = 0
                    End If
                Case "2"
                    If control = 8 Or control = 2 Or HaveBill = 2 And control < 0 Then
                        Conversion = Conversion + "ยี่"
                    Else
                        Conversion = Conversion + "สอง"
                    End If
                Case "3"
                    Conversion = Conversion + "สาม"
                Case "4"
                    Conversion = Conversion + "สี่"
                Case "5"
                    Conversion = Conversion + "ห้า"
                Case "6"
                    Conversion = Conversion + "หก"
                Case "7"
                    Conversion = Conversion + "เจ็ด"
                Case "8"
                    Conversion = Conversion + "แปด"
                Case "9"
                    Conversion = Conversion + "เก้า"
                Case "0"
            End Select
end_it_for:
            ' Commas add no word and do not move control, so "1,234" and "1234" count the same
            ' positions.
            If Not Mid(base, I, 1) = "," Then

                Select Case control
                    Case 9
                        Conversion = Conversion + "ร้อย"
                    Case 8
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "สิบ"
                        End If
                    Case 7
                        ' The millions position always adds ล้าน, even over a zero digit, so
                        ' "10,000,000.00" reads สิบล้านบาทถ้วน.
                        Conversion = Conversion + "ล้าน"
                    Case 6
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "แสน"
                        End If
                    Case 5
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "หมื่น"
                        End If
                    Case 4
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "พัน"
                        End If
                    Case 3
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "ร้อย"
                        End If
                    Case 2
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "สิบ"
                        End If
                    Case 1
                        ' A four-character amount whose units digit is zero, such as "0.50", skips
                        ' the unit word and yields ห้าสิบสตางค์.
                        If MaxBill = 4 And Mid(base, I, 1) = "0" Then Exit Select
                        If CurrencyUnit = "บาท" Then
                            Conversion = Conversion + "บาท"
                        Else
                            Conversion = Conversion + "[" + CurrencyUnit + "]"
                        End If
                End Select
                control = control - 1
            End If

            ' The last two characters are read as the fraction, with HaveBill 2 for tens and then
            ' 1 for units, which assumes exactly two decimals. With no point, HaveBill stays
            ' negative and no fraction words are added.
            If (I > (MaxBill - 2)) Then
                Select Case HaveBill
                    Case 2
                        ' convert satang second bill
                        If Not Mid(base, I, 1) = "0" Then
                            Conversion = Conversion + "สิบ"
                        End If

                    Case 1

                        ' convert satang first bill
                        If Not Mid(base, I, 1) = "0" Then
                            If CurrencyUnit = "บาท" Then
                                Conversion = Conversion + "สตางค์"
                            Else
                                Conversion = Conversion + "[" + CurrencyUnit + "/100]"
                            End If
                        Else
                            ' A zero last digit adds ถ้วน when the digit before it is also zero,
                            ' and สตางค์ otherwise. So "1,234.50" gives
                            ' หนึ่งพันสองร้อยสามสิบสี่บาทห้าสิบสตางค์, while other units add
                            ' nothing for ".00".
                            If CurrencyUnit = "บาท" Then
                                If Mid(base, I - 1, 1) = "0" Then
                                    Conversion = Conversion + "ถ้วน"
                                Else
                                    Conversion = Conversion + "สตางค์"
                                End If
                            Else
                                If Not Mid(base, I - 1, 1) = "0" Then
                                    Conversion = Conversion + "[" + CurrencyUnit + "/100]"
                                End If
                            End If
                        End If
                End Select
                HaveBill = HaveBill - 1
            End If
        Next
    End Function
    'Determine From Christian Year
    Function ThaiYear(ByVal CC As Integer) As Integer
        ' Years below 2500 are treated as Christian years and shifted by 543, so 2024 becomes
        ' 2567. Years of 2500 and above are returned as they are.
        If CC < 2500 Then
            ThaiYear = CC + 543
        Else
            ThaiYear = CC
        End If
    End Function
    'Determine From Week (1-7)
    Function ThaiWeekday(ByVal WD As Integer) As String
        ' 1 is Sunday through 7 Saturday, matching VB's Weekday numbering with its default first
        ' day. Any other value returns Nothing.
        Select Case WD
            Case 1
                ThaiWeekday = "อาทิตย์"
            Case 2
                ThaiWeekday = "จันทร์"
            Case 3
                ThaiWeekday = "อังคาร"
            Case 4
                ThaiWeekday = "พุธ"
            Case 5
                ThaiWeekday = "พฤหัสบดี"
            Case 6
                ThaiWeekday = "ศุกร์"
            Case 7
                ThaiWeekday = "เสาร์"
        End Select
    End Function
    ' Determine From Month (01-12)
    Function ThaiMonth(ByVal MM As String) As String
        ' The month must be two digits, such as "01"; "1" or "13" return Nothing.
        Select Case (MM)
            Case "01"
                ThaiMonth = "มกราคม"
            Case "02"
                ThaiMonth = "กุมภาพันธ์"
            Case "03"
                ThaiMonth = "มีนาคม"
            Case "04"
                ThaiMonth = "เมษายน"
            Case "05"
                ThaiMonth = "พฤษภาคม"
            Case "06"
                ThaiMonth = "มิถุนายน"
            Case "07"
                ThaiMonth = "กรกฎาคม"
            Case "08"
                ThaiMonth = "สิงหาคม"
            Case "09"
                ThaiMonth = "กันยายน"
            Case "10"
                ThaiMonth = "ตุลาคม"
            Case "11"
                ThaiMonth = "พฤศจิกายน"
            Case "12"
                ThaiMonth = "ธันวาคม"
        End Select
    End Function
    'Determine Max Day In Month obtained YEAR and MONTH.
    Function MaxDays(ByVal MM As String, ByVal YY As String) As Integer
        ' Years above 2500 are taken as Buddhist Era and converted first, so "2567" becomes 2024
        ' before the February test.
        If YY * 1 > 2500 Then YY = YY * 1 - 543
        Select Case (MM)
            Case "01"
                MaxDays = 31
            Case "02"
                ' February gets 29 days whenever the year divides by 4, as 2024 does. A month not
                ' written as two digits matches no case and returns 0.
                If YY * 1 Mod 4 = 0 Then
                    MaxDays = 29
                Else
                    MaxDays = 28
                End If
            Case "03"
                MaxDays = 31
            Case "04"
                MaxDays = 30
            Case "05"
                MaxDays = 31
            Case "06"
                MaxDays = 30
            Case "07"
                MaxDays = 31
            Case "08"
                MaxDays = 31
            Case "09"
                MaxDays = 30
            Case "10"
                MaxDays = 31
            Case "11"
                MaxDays = 30
            Case "12"
                MaxDays = 31
        End Select
    End Function

    ''' <summary>
    ''' Removes the ITM-th field (counting from 1) together with one separator next to it. OUTPUT
    ''' holds everything up to and including the separator before the current field, and a match
    ''' appends the text after the field's closing separator. For "a,b,c", ITM 2 gives "a,c", 1
    ''' gives "b,c" and 3 gives "a,b". An ITM out of range returns STR unchanged.
    ''' </summary>
    Function removeColumn(ByVal STR As String, ByVal SAP As String, ByVal ITM As Integer) As String
        Dim Cur As Integer
        Dim I As Integer
        Dim MAX As Integer
        Dim OUTPUT As String
        Dim Bath As String

        MAX = Len(STR)
        Cur = 0
        OUTPUT = ""

        For I = 1 To MAX
            Bath = Mid(STR, I, 1)
            If Bath = SAP Or I = MAX Then
                Cur = Cur + 1
                If Cur = ITM Then
                    ' The last field has nothing after it, so the separator already in OUTPUT is
                    ' dropped to avoid a trailing one. A single field such as "a" therefore
                    ' becomes "".
                    If I = MAX Then
                        If Mid(STR, I, 1) = SAP Then
                            OUTPUT = OUTPUT
                        ElseIf Len(OUTPUT) > 0 Then
                            If Mid(OUTPUT, Len(OUTPUT), 1) = SAP Then
                                OUTPUT = Mid(OUTPUT, 1, Len(OUTPUT) - 1)
                            End If
                        End If
                    Else
                        OUTPUT = OUTPUT + Mid(STR, I + 1, MAX)
                    End If
                    removeColumn = OUTPUT
                    Exit Function
                Else
                    OUTPUT = Mid(STR, 1, I)
                End If
            End If
        Next

        removeColumn = STR

    End Function

    ''' <summary>
    ''' Walks the string like removeColumn but puts CHG in place of the field. The separator that
    ''' follows is kept, because Mid starts at the separator itself. For "a,b,c" with "X", ITM 2
    ''' gives "a,X,c" and ITM 3 gives "a,b,X"; an ITM out of range returns STR.
    ''' </summary>
    Function changeColumn(ByVal STR As String, ByVal SAP As String, ByVal ITM As Integer, ByVal CHG As String) As String
        Dim Cur As Integer
        Dim I As Integer
        Dim MAX As Integer
        Dim OUTPUT As String
        Dim Bath As String

        MAX = Len(STR)
        Cur = 0
        OUTPUT = ""

        For I = 1 To MAX
            Bath = Mid(STR, I, 1)
            If Bath = SAP Or I = MAX Then
                Cur = Cur + 1
                If Cur = ITM Then
                    If I = MAX Then
                        If Mid(STR, I, 1) = SAP Then
                            OUTPUT = OUTPUT + CHG + Mid(STR, I, MAX)
                        Else
                            OUTPUT = OUTPUT + CHG
                        End If
                    Else
                        OUTPUT = OUTPUT + CHG + Mid(STR, I, MAX)
                    End If
                    changeColumn = OUTPUT
                    Exit Function
                Else
                    OUTPUT = Mid(STR, 1, I)
                End If
            End If
        Next

        changeColumn = STR

    End Function

    ''' <summary>
    ''' Returns the number of the first field exactly equal to Key, counting from 1, or 0 when none
    ''' matches. Fields are not trimmed, so " b" does not match "b". Each test rescans the string
    ''' through inString.
    ''' </summary>
    Function searchColumn(ByVal STR As String, ByVal SAP As String, ByVal Key As String) As Integer
        Dim MAX, I As Integer

        MAX = maxColumn(STR, SAP)
        For I = 1 To MAX
            If inString(STR, SAP, I) = Key Then
                searchColumn = I
                Exit Function
            End If
        Next
        searchColumn = 0
    End Function

    ''' <summary>
    ''' Counts the separators, plus one when the last character is not a separator. So "x|y|z" gives
    ''' 3, "a,b," gives 2 (a trailing empty field is not counted) and "" gives 0.
    ''' </summary>
    Function maxColumn(ByVal STR As String, ByVal SAP As String) As Integer
        Dim MAX As Integer
        Dim Bath As String
        Dim Rep As Integer
        Dim I As Integer

        MAX = Len(STR)
        Rep = 0
        For I = 1 To MAX
            Bath = Mid(STR, I, 1)
            If Bath = SAP Or I = MAX Then
                Rep = Rep + 1
            End If
        Next

        maxColumn = Rep
    End Function

    ''' <summary>
    ''' Returns field number ITM, counting from 1, or "" when ITM is past the last field or STR is
    ''' empty. ST marks where the current field starts and moves past each separator that closes an
    ''' earlier field. For example, inString("A = 10", "=", 2) returns " 10", which ReadSystemTxt
    ''' then trims; a string with no separator is one field, returned whole for ITM 1.
    ''' </summary>
    Function inString(ByVal STR As String, ByVal SAP As String, ByVal ITM As Integer) As String
        Dim X As Integer
        Dim MAX As Integer
        Dim I As Integer
        Dim ST As Integer
        Dim Bath As String

        MAX = Len(STR)
        ST = 1
        X = 0
        For I = 1 To MAX
            Bath = Mid(STR, I, 1)
            If Bath = SAP Or I = MAX Then
                X = X + 1
                If X = ITM Then
                    ' At the final character the field includes it unless it is the separator
                    ' itself, so field 2 of "a,b," is "b".
                    If I = MAX Then
                        If Mid(STR, I, 1) = SAP Then
                            inString = Mid(STR, ST, I - ST)
                        Else
                            inString = Mid(STR, ST, I - ST + 1)
                        End If
                    Else
                        inString = Mid(STR, ST, I - ST)
                    End If
                    Exit Function
                Else
                    ST = I + 1
                End If
            End If
        Next

        inString = ""
    End Function

End Module
