' Stand-in for the EIM document server (invoices, cheque status and web-confirm reports) that the
' EIM client in src/ talks to through hidden WebBrowser forms. It serves the pages named by
' Module1's URLnn paths over HTTP on 127.0.0.1, keeps its data in plain text files of a data
' folder (see data/README.txt) and writes back what is posted, so later requests see the changes.
' Run: mono server.exe PORT [DATA_FOLDER]   (default: the data folder next to the exe)
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Linq

Module Server
    Const BasePath As String = "/sppx/EIM/"
    Const DocFiles As String = BasePath & "Attachment/Files/Document"
    Const EwcFiles As String = BasePath & "Attachment/Files/EWC"
    Const ReportFiles As String = BasePath & "WebConfirm/Files"
    ReadOnly Codes As String() = {"8562", "3520", "2488", "2228", "9959", "6800", "9668", "5050", "6212", "4201"}
    ReadOnly U8 As New UTF8Encoding(False)
    ReadOnly Invariant As CultureInfo = CultureInfo.InvariantCulture
    ReadOnly Rng As New Random()
    ReadOnly Issued As New Dictionary(Of String, Integer)
    ReadOnly IssuedOrder As New Queue(Of String)
    Dim DataDir As String
    ' The request being answered: posted fields, uploaded file, session token and its user.
    Dim Fm As Dictionary(Of String, String)
    Dim UpName As String, UpData As Byte()
    Dim Tok As String, CurUser As String()

    ' Form pages: path -> {title, input ids, text shown above the form}.
    ReadOnly Forms As New Dictionary(Of String, String()) From {
        {BasePath & "Setting/user_details_search_md5.asp", {"EIM", "UserName Password", ""}},
        {BasePath & "Token/get_token_prompt.asp", {"EIM", "", ""}},
        {BasePath & "Token/del_token_prompt.asp", {"EIM", "", ""}},
        {BasePath & "Setting/transaction_details_prompt.asp", {"EIM", "UserName TransactionDetails", ""}},
        {BasePath & "Setting/view_table_details_prompt.asp", {"EIM", "TargetURL", ""}},
        {BasePath & "Setting/document_search.asp", {"EIM", "YearMonth VendorSymbol", ""}},
        {BasePath & "Cheque/cheque_prompt.asp", {"EIM ...", "VendorCode VendorINVNumber VendorTAXNumber InvoiceDate ApprovalAmounts YearMonth VendorSymbol CurrencyUnit", ""}},
        {BasePath & "Cheque/cheque_prompt_reload.asp", {"EIM ...", "VendorCode VendorINVNumber VendorTAXNumber InvoiceDate ApprovalAmounts YearMonth VendorSymbol CurrencyUnit", ""}},
        {BasePath & "Setting/document_editing_prompt_editor.asp", {"EIM", "YearMonth VendorSymbol DocType Product GrossAmount OnlineCodeOrALVIVIAReceivedCode EditingItem EditingType EditingText UserName", ""}},
        {BasePath & "Attachment/Upload01_2.aspx", {"EIM", "YearMonth VendorSymbolAndVandorCode DocType Product UserName AttachFile", ""}},
        {BasePath & "WebConfirm/webconfirm_prompt.asp", {"EWC", "SPPSymbol DataDetails", ""}},
        {BasePath & "WebConfirm/searching_prompt.asp", {"EWC", "SPPSymbol YearMonth", ""}},
        {BasePath & "WebConfirm/edit_prompt.asp", {"EWC", "SPPSymbol DOCNumber DOCStatus_OLD DOCStatus_NEW Value1 Value2 Remark Comment RealName Position", ""}},
        {BasePath & "WebConfirm/EWC_Details.asp", {"EWC", "SPPSymbol DOCNumber EIMVersion RealName Position CompanyName", "เอกสารยืนยันปริมาณพลังงานไฟฟ้า ALVIVIA Web Confirm (EWC) จะสร้างจากข้อมูลที่ผ่านการตรวจสอบ (Accept) แล้ว กดปุ่ม ยอมรับ เพื่อสร้างเอกสาร"}},
        {BasePath & "WebConfirm/EWC_Prompt.asp", {"EWC", "SPPSymbol DOCNumber EIMVersion RealName Position CompanyName", ""}}}

    Sub Main(args As String())
        If args.Length < 1 Then Console.WriteLine("usage: server.exe PORT [DATA_FOLDER]") : Environment.Exit(2)
        DataDir = FindData(If(args.Length > 1, args(1), ""))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("EIM server stub at http://127.0.0.1:" & args(0) & "/ data: " & DataDir)
        Do
            Dim c = listener.GetContext()
            Try
                Handle(c)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.ToString())
                Try
                    Send(c, 500, "text/html; charset=utf-8", U8.GetBytes(Page("ERROR: " & ex.Message & "!", "")))
                Catch
                End Try
            End Try
        Loop
    End Sub

    Function FindData(arg As String) As String
        If arg <> "" Then Return Path.GetFullPath(arg)
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        For i = 0 To 4
            If d Is Nothing Then Exit For
            If File.Exists(Path.Combine(d, "data", "users.txt")) Then Return Path.Combine(d, "data")
            d = Path.GetDirectoryName(d.TrimEnd("/"c, "\"c))
        Next
        Return Path.GetFullPath("data")
    End Function

    ' ---------------------------------------------------------------- HTTP
    Sub Handle(c As HttpListenerContext)
        Dim p = Uri.UnescapeDataString(c.Request.Url.AbsolutePath)
        Dim html As String = Nothing
        If Forms.ContainsKey(p) Then
            If c.Request.HttpMethod = "POST" Then ReadForm(c.Request) : html = Post(p) Else html = FormPage(p)
        Else
            Select Case p
                Case BasePath & "Setting/sync_date_time.asp"
                    Dim t = Now.ToString("yyyy-MM-dd HH:mm:ss", Invariant)
                    html = Page(t, "<p>" & t & "</p>")
                Case BasePath & "Version/eim.html"
                    Dim v = Rows("versions.txt")(0)
                    html = Page(v, "<p>EIM รุ่นล่าสุด: " & H(v) & "</p>")
                Case BasePath & "Setting/UserDetails.txt"
                    SendText(c, String.Join(vbCrLf, Rows("users.txt").Select(Function(s) s.Split("|"c)(0))))
                Case BasePath & "Setting/YearMonth.txt"
                    SendText(c, String.Join(vbCrLf, Rows("yearmonths.txt")))
                Case BasePath & "Setting/ALVIVIAVendorDetailLists_Unicode.txt"
                    SendText(c, String.Join(vbCrLf, Rows("vendors.txt").Select(Function(s) s.Replace("|", vbTab))))
                Case BasePath & "Cheque/disclaimers.txt"
                    SendText(c, String.Join(vbCrLf, Rows("disclaimers.txt")))
                Case Else
                    Dim f = FilePath(p)
                    If (p.StartsWith(DocFiles & "/") OrElse p.StartsWith(EwcFiles & "/") OrElse p.StartsWith(ReportFiles & "/")) AndAlso Not p.Contains("..") AndAlso File.Exists(f) Then
                        Send(c, 200, Mime(f), File.ReadAllBytes(f))
                    Else
                        Send(c, 404, "text/html; charset=utf-8", U8.GetBytes(Page("404 ไม่พบหน้า", "<p>" & H(p) & "</p>")))
                    End If
            End Select
        End If
        If html IsNot Nothing Then Send(c, 200, "text/html; charset=utf-8", U8.GetBytes(html))
        Console.WriteLine(c.Request.HttpMethod & " " & p & If(html Is Nothing, "", " -> " & Regex.Match(html, "<title>(.*?)</title>").Groups(1).Value))
    End Sub

    Sub Send(c As HttpListenerContext, code As Integer, type As String, b As Byte())
        c.Response.StatusCode = code
        c.Response.ContentType = type
        c.Response.ContentLength64 = b.Length
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    Sub SendText(c As HttpListenerContext, s As String)
        Send(c, 200, "text/plain; charset=utf-8", U8.GetBytes(s & vbCrLf))
    End Sub

    Function Mime(f As String) As String
        Select Case Path.GetExtension(f).ToLowerInvariant()
            Case ".html", ".htm" : Return "text/html; charset=utf-8"
            Case ".txt" : Return "text/plain; charset=utf-8"
            Case ".pdf" : Return "application/pdf"
            Case ".bmp" : Return "image/bmp"
            Case ".png" : Return "image/png"
            Case ".jpg", ".jpeg" : Return "image/jpeg"
            Case Else : Return "application/octet-stream"
        End Select
    End Function

    Sub ReadForm(request As HttpListenerRequest)
        Fm = New Dictionary(Of String, String) : UpName = "" : UpData = Nothing
        Dim ms As New MemoryStream()
        request.InputStream.CopyTo(ms)
        Dim b = ms.ToArray(), ct = If(request.ContentType, "")
        If ct.StartsWith("multipart/form-data") Then
            Dim sep = U8.GetBytes("--" & ct.Substring(ct.IndexOf("boundary=") + 9).Split(";"c)(0).Trim(""""c))
            Dim pos = Find(b, sep, 0)
            Do While pos >= 0
                Dim st = pos + sep.Length
                If st + 1 >= b.Length OrElse (b(st) = 45 AndAlso b(st + 1) = 45) Then Exit Do
                st += 2
                Dim nx = Find(b, sep, st), he = Find(b, U8.GetBytes(vbCrLf & vbCrLf), st)
                If nx < 0 OrElse he < 0 OrElse he > nx Then Exit Do
                Dim hdr = U8.GetString(b, st, he - st)
                Dim data(Math.Max(nx - 2 - (he + 4), 0) - 1) As Byte
                Array.Copy(b, he + 4, data, 0, data.Length)
                Dim name = Regex.Match(hdr, ";\s*name=""([^""]*)""").Groups(1).Value
                If hdr.Contains("filename=") Then
                    Fm(name) = Regex.Match(hdr, "filename=""([^""]*)""").Groups(1).Value
                    If name = "AttachFile" Then UpName = Fm(name) : UpData = data
                Else
                    Fm(name) = U8.GetString(data)
                End If
                pos = nx
            Loop
        Else
            For Each kv In U8.GetString(b).Split("&"c)
                If kv = "" Then Continue For
                Dim k = kv.IndexOf("="c)
                If k < 0 Then Fm(WebUtility.UrlDecode(kv)) = "" Else Fm(WebUtility.UrlDecode(kv.Substring(0, k))) = WebUtility.UrlDecode(kv.Substring(k + 1))
            Next
        End If
    End Sub

    Function Find(b As Byte(), s As Byte(), start As Integer) As Integer
        For i = start To b.Length - s.Length
            Dim j = 0
            Do While j < s.Length AndAlso b(i + j) = s(j) : j += 1 : Loop
            If j = s.Length Then Return i
        Next
        Return -1
    End Function

    Function V(n As String) As String
        Dim s As String = Nothing
        Return If(Fm.TryGetValue(n, s), s, "")
    End Function

    ' ---------------------------------------------------------------- pages
    Function H(s As String) As String
        Return s.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function

    ' No doctype or comment: the cheque answers must be free of "!" when nothing is pending.
    Function Page(title As String, body As String) As String
        Return "<html><head><meta charset=""utf-8""><title>" & H(title) & "</title></head><body>" & body & "</body></html>" & vbCrLf
    End Function

    Function Fin(msg As String, body As String) As String
        Return Page("FINISH: " & msg, body)
    End Function

    Function Er(msg As String) As String
        Return Page("ERROR: " & msg & "!", "<p>" & H(msg) & "!</p>")
    End Function

    Function Inp(n As String, v As String, Optional type As String = "text") As String
        Return "<input type=""" & type & """ id=""" & n & """ name=""" & n & """ value=""" & H(v) & """>"
    End Function

    ' Issues a form: a one-time FormID remembers the ControlledCode its ApprovedCode must answer.
    Function NewForm(action As String, multipart As Boolean) As String
        Dim fid = Guid.NewGuid().ToString("N"), code = Rng.Next(Codes.Length)
        Issued(fid) = code : IssuedOrder.Enqueue(fid)
        Do While IssuedOrder.Count > 5000 : Issued.Remove(IssuedOrder.Dequeue()) : Loop
        Return "<form method=""post"" action=""" & action & """" & If(multipart, " enctype=""multipart/form-data""", "") & ">" &
            Inp("FormID", fid, "hidden") & Inp("ControlledCode", code.ToString(), "hidden")
    End Function

    Function FormPage(p As String) As String
        Dim spec = Forms(p), sb As New StringBuilder()
        If spec(2) <> "" Then sb.Append("<p>" & H(spec(2)) & "</p>")
        sb.Append(NewForm(p, spec(1).Contains("AttachFile")) & "<p>ApprovedCode " & Inp("ApprovedCode", "") & "</p>")
        For Each n In spec(1).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            sb.Append("<p>" & n & " " & Inp(n, "", If(n = "AttachFile", "file", "text")) & "</p>")
        Next
        sb.Append("<p>" & Inp("Submit", "Submit", "submit") & "</p></form>")
        Return Page(spec(0), sb.ToString())
    End Function

    Function Post(p As String) As String
        Dim name = p.Substring(p.LastIndexOf("/"c) + 1)
        Dim problem = Check(name = "user_details_search_md5.asp" OrElse name = "get_token_prompt.asp")
        If problem <> "" Then Return Er(problem)
        Select Case name
            Case "get_token_prompt.asp" : Return GetToken()
            Case "del_token_prompt.asp" : Return DelToken()
            Case "user_details_search_md5.asp" : Return Login()
            Case "transaction_details_prompt.asp" : Return Transaction()
            Case "view_table_details_prompt.asp" : Return View()
            Case "cheque_prompt.asp", "cheque_prompt_reload.asp" : Return Cheque()
        End Select
        If CurUser Is Nothing Then Return Er("กรุณาเข้าสู่ระบบก่อน (token ยังไม่ผูกกับผู้ใช้)")
        Select Case name
            Case "document_search.asp" : Return Search("documents.txt", V("YearMonth"), V("VendorSymbol"), 0, 1, "เอกสาร")
            Case "searching_prompt.asp" : Return Search("reports.txt", V("YearMonth"), V("SPPSymbol"), 4, 0, "รายงาน")
            Case "document_editing_prompt_editor.asp" : Return EditDoc()
            Case "Upload01_2.aspx" : Return Upload()
            Case "webconfirm_prompt.asp" : Return NewReport()
            Case "edit_prompt.asp" : Return EditReport()
            Case Else : Return MakeReportPage()
        End Select
    End Function

    Function Check(emptyTokenOk As Boolean) As String
        Dim code As Integer, fid = V("FormID")
        If Not Issued.TryGetValue(fid, code) Then Return "แบบฟอร์มนี้ไม่ได้ออกโดยเครื่องแม่ข่ายหรือถูกใช้ไปแล้ว (FormID)"
        Issued.Remove(fid)
        Dim ac = V("ApprovedCode"), i = ac.IndexOf("-"c)
        If i < 0 OrElse ac.Substring(0, i) <> Codes(code) Then Return "ApprovedCode ไม่ถูกต้อง"
        Tok = ac.Substring(i + 1) : CurUser = Nothing
        If Tok = "" Then Return If(emptyTokenOk, "", "ไม่พบ token ของการเข้าใช้งาน")
        Dim t = FindRow("tokens.txt", Tok)
        If t Is Nothing Then Return "token ไม่ถูกต้องหรือถูกลบแล้ว"
        If t(1) <> "" Then CurUser = FindRow("users.txt", t(1))
        Return ""
    End Function

    ' ---------------------------------------------------------------- data files
    Function Rows(f As String) As List(Of String)
        Dim fp = Path.Combine(DataDir, f)
        If Not File.Exists(fp) Then Return New List(Of String)
        Return File.ReadAllLines(fp, U8).Where(Function(s) s.Trim() <> "" AndAlso Not s.StartsWith("#")).ToList()
    End Function

    Sub SaveRows(f As String, l As List(Of String))
        Dim fp = Path.Combine(DataDir, f)
        Dim o = If(File.Exists(fp), File.ReadAllLines(fp, U8).Where(Function(s) s.StartsWith("#")).ToList(), New List(Of String))
        o.AddRange(l)
        File.WriteAllLines(fp, o, U8)
    End Sub

    Sub AppendRow(f As String, s As String)
        File.AppendAllText(Path.Combine(DataDir, f), s & vbLf, U8)
    End Sub

    Function FindRow(f As String, key As String) As String()
        For Each s In Rows(f)
            Dim a = s.Split("|"c)
            If a(0) = key Then Return a
        Next
        Return Nothing
    End Function

    Function FilePath(urlPath As String) As String
        Return Path.Combine(DataDir, "files" & urlPath.Replace("/"c, Path.DirectorySeparatorChar))
    End Function

    Function Stamp() As String
        Return Now.ToString("yyyy-MM-dd'T'HH:mm:ss", Invariant)
    End Function

    Function Md5(s As String) As String
        Using m = System.Security.Cryptography.MD5.Create()
            Return String.Concat(m.ComputeHash(U8.GetBytes(s)).Select(Function(x) x.ToString("x2")))
        End Using
    End Function

    Function Num(s As String, ByRef d As Decimal) As Boolean
        Return Decimal.TryParse(s.Trim(), NumberStyles.Number, Invariant, d)
    End Function

    Function OneLine(s As String) As String
        s = s.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Replace("^", " ")
        Return If(s = "", "-", s)
    End Function

    ' A user line: name|hash|real name|position|rights|symbols ("*" or a comma list).
    Function Allowed(sym As String) As Boolean
        Return CurUser(5) = "*" OrElse ("," & CurUser(5) & ",").Contains("," & sym & ",")
    End Function

    ' ---------------------------------------------------------------- session, login, log
    Function GetToken() As String
        Dim t = ""
        For i = 1 To 20 : t &= "ABCDEFGHJKLMNPQRSTUVWXYZ23456789"(Rng.Next(32)) : Next
        AppendRow("tokens.txt", t & "||" & Stamp())
        Return Fin(t, "<p>RandomToken " & Inp("RandomToken", t) & "</p>")
    End Function

    Function DelToken() As String
        SaveRows("tokens.txt", Rows("tokens.txt").Where(Function(s) s.Split("|"c)(0) <> Tok).ToList())
        Return Fin("ลบ token เรียบร้อย", "")
    End Function

    Function Login() As String
        Dim un = V("UserName"), pw = V("Password"), n = 0, sb As New StringBuilder("\")
        Dim numeric = un.Length = 6 AndAlso un.All(Function(ch) ch >= "0"c AndAlso ch <= "9"c)
        For Each s In Rows("users.txt")
            Dim f = s.Split("|"c)
            If f(0) <> un OrElse f(1).ToLowerInvariant() <> If(numeric, Md5("[" & pw & "]"), pw.ToLowerInvariant()) Then Continue For
            n += 1
            sb.Append(n & "|" & un & "|" & If(numeric, pw, f(1).ToLowerInvariant()) & "|" & String.Join("|", f, 2, f.Length - 2) & "\")
        Next
        If n > 0 AndAlso Tok <> "" Then
            SaveRows("tokens.txt", Rows("tokens.txt").Select(Function(s) If(s.Split("|"c)(0) = Tok, Tok & "|" & un & "|" & Stamp(), s)).ToList())
        End If
        Return Fin("พบผู้ใช้ " & n & " รายการ", sb.ToString())
    End Function

    Function Transaction() As String
        Dim txt = OneLine(V("TransactionDetails")).Replace("|", " ")
        Dim un = If(CurUser IsNot Nothing, CurUser(0), If(V("UserName") = "", "-", V("UserName")))
        AppendRow("transactions.log", Stamp() & "|" & un & "|" & txt)
        Dim k = txt.IndexOf("Physical Address: ")
        If k >= 0 AndAlso un <> "-" Then
            Dim mac = txt.Substring(k + 18).Split(" "c)(0)
            If Regex.IsMatch(mac, "^[0-9A-Fa-f:\-]{12,17}$") AndAlso FindRow("macs.txt", un) Is Nothing Then AppendRow("macs.txt", un & "|" & mac)
        End If
        Return Fin("บันทึกรายการเรียบร้อย", "")
    End Function

    ' ---------------------------------------------------------------- view_table_details_prompt
    Function View() As String
        Dim t = V("TargetURL")
        If t.Contains("|CALCULATIONS=") Then Return Calc(t)
        If t.Contains("|OTHER-AGREEMENT") Then Return Agreement(t)
        If t.Contains("|OTHER") Then Return Attachments(t.Substring(0, t.IndexOf("|OTHER")))
        If t.Contains("|START") Then Return Fin("ข่าวสาร", "<h3>ข่าวสาร</h3>" & String.Concat(Rows("news.txt").Select(Function(s) "<p>" & H(s) & "</p>")))
        Return Er("ไม่รู้จัก TargetURL")
    End Function

    Function Agreement(t As String) As String
        Dim a = Rows("agreement.txt"), mac = "", un = If(CurUser Is Nothing, "-", CurUser(0))
        Dim m = FindRow("macs.txt", un)
        If m IsNot Nothing Then mac = m(1)
        If V("NameSurname") <> "" Then AppendRow("transactions.log", Stamp() & "|" & un & "|" & a(0) & " แสดงข้อตกลงการใช้งาน")
        ' The agreement form (form 0) goes back to this page; its ApprovedCode is filled here.
        Dim f = NewForm(BasePath & "Setting/view_table_details_prompt.asp", False)
        Dim code = CInt(Regex.Match(f, "id=""ControlledCode"" name=""ControlledCode"" value=""(\d)""").Groups(1).Value)
        Return Fin(a(0), "<h3>" & H(a(0)) & "</h3>" & String.Concat(a.Skip(1).Select(Function(s) "<p>" & H(s) & "</p>")) & f &
            Inp("ApprovedCode", Codes(code) & "-" & Tok, "hidden") & Inp("TargetURL", t, "hidden") &
            "<p><textarea id=""NameSurname"" name=""NameSurname"" rows=""4"" cols=""60""></textarea></p>" &
            "<p>Physical Address " & Inp("MacAddress", mac) & " " & Inp("EULAVersion", a(0)) & "</p>" &
            "<p><input type=""submit"" value=""ยอมรับ""></p></form>")
    End Function

    Function Attachments(s As String) As String
        If s.Contains("://") Then s = s.Substring(s.IndexOf("/"c, s.IndexOf("://") + 3))
        Dim k = s.LastIndexOf("/"c)
        If k < 0 Then Return Er("TargetURL ไม่ถูกต้อง")
        Dim dir = s.Substring(0, k)
        If dir.Contains("..") OrElse Not (dir.StartsWith(DocFiles & "/") OrElse dir.StartsWith(EwcFiles & "/")) Then Return Er("ที่อยู่สิ่งแนบไม่ถูกต้อง")
        Dim names = s.Substring(k + 1).Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "" AndAlso x <> "-").ToList()
        If names.Count = 0 AndAlso Directory.Exists(FilePath(dir)) Then names = Directory.GetFiles(FilePath(dir)).Select(Function(x) Path.GetFileName(x)).ToList()
        Dim sb As New StringBuilder("<ul>"), n = 0
        For Each x In names
            Dim fp = FilePath(dir & "/" & x)
            If Not x.Contains("..") AndAlso File.Exists(fp) Then
                n += 1 : sb.Append("<li><a href=""" & H(dir & "/" & x) & """>" & H(x) & "</a> (" & New FileInfo(fp).Length & " ไบต์)</li>")
            Else
                sb.Append("<li>" & H(x) & " (ไม่พบไฟล์)</li>")
            End If
        Next
        Return Fin("ไฟล์สิ่งแนบ " & n & " ไฟล์", "<h3>" & H(dir) & "</h3>" & sb.ToString() & "</ul>")
    End Function

    ' TargetURL: ...view_table_details_prompt.asp|CALCULATIONS=YYYY-MM/SYMBOL[product][contract]
    Function Calc(t As String) As String
        Dim a = t.Substring(t.IndexOf("|CALCULATIONS=") + 14)
        Dim m = Regex.Match(a, "^([^/\[]+)/([^\[]+)\[([^\]]*)\]\[([^\]]*)\]")
        If Not m.Success Then Return Er("รูปแบบ CALCULATIONS ไม่ถูกต้อง")
        Dim ym = m.Groups(1).Value, sym = m.Groups(2).Value, product = m.Groups(3).Value
        Dim vend = FindRow("vendors.txt", sym)
        If vend Is Nothing Then Return Er("ไม่พบผู้ขาย " & sym)
        Dim e As Decimal, total = "N/A", pk = "", op = "", pay = "", last = "", prev = "-"
        For Each r In Rows("reports.txt")
            Dim f = r.Split("^"c)
            If f(0) = sym AndAlso f(4) = ym AndAlso f(5) = "1" AndAlso f(13) <> "Reject" AndAlso Num(f(6), e) Then total = e.ToString("0.000", Invariant)
        Next
        Dim cal = Rows("calculations.txt").Select(Function(s) s.Split("|"c)).FirstOrDefault(Function(f) f(0) = sym AndAlso f(1) = ym)
        If total <> "N/A" AndAlso cal IsNot Nothing Then
            e = Decimal.Parse(total, Invariant)
            Dim ePk = Math.Round(e * Decimal.Parse(cal(2), Invariant), 3), eOp = e - ePk
            pk = ePk.ToString("0.000", Invariant) : op = eOp.ToString("0.000", Invariant)
            Dim money = If(product = "กองทุน", e * Decimal.Parse(cal(5), Invariant), ePk * Decimal.Parse(cal(3), Invariant) + eOp * Decimal.Parse(cal(4), Invariant))
            pay = Math.Round(money, 2).ToString("0.00", Invariant)
            Dim log = Rows("calc_log.txt").Select(Function(s) s.Split("|"c)).ToList()
            Dim mine = log.Where(Function(f) f(1) = sym AndAlso f(3) = product).ToList()
            If mine.Count > 0 Then prev = mine.Last()(0)
            last = "CAL-" & sym & "-" & ym & "-" & (log.Count + 1).ToString("0000")
            AppendRow("calc_log.txt", last & "|" & sym & "|" & ym & "|" & product & "|" & pay & "|" & Stamp())
        End If
        Dim tbl = {"TotalEnergy_EWC", total, "ปริมาณพลังงานไฟฟ้าที่แจ้งใน EWC (kWh)", "CalEnergy_PK", pk, "พลังงานช่วง Peak (kWh)",
                    "CalEnergy_OP", op, "พลังงานช่วง Off-Peak (kWh)", "Payment_Next", pay, "จำนวนเงินค่าสินค้า (บาท)",
                    "REF_CAL_LAST", last, "เลขอ้างอิงการคำนวณครั้งนี้", "REF_CAL_PREV", prev, "เลขอ้างอิงการคำนวณครั้งก่อน"}
        Dim sb As New StringBuilder("<table border=""1"">")
        For i = 0 To tbl.Length - 1 Step 3
            sb.Append("<tr><td>" & H(tbl(i + 2)) & "</td><td>" & Inp(tbl(i), tbl(i + 1)) & "</td></tr>")
        Next
        Return Fin("การคำนวณ " & sym & " " & ym & " " & product,
                   "<h3>" & H(vend(1) & " (" & sym & ", " & vend(3) & ") งวด " & ym & " ผลิตภัณฑ์ " & product) & "</h3>" & sb.ToString() & "</table>")
    End Function

    ' ---------------------------------------------------------------- documents and cheques
    ' Lists stored records (fields 2.. of DocDetails), one per line of the body, keyed by
    ' year-month (column ymCol) and symbol (column symCol); "" or "*" matches all.
    Function Search(f As String, ym As String, sym As String, ymCol As Integer, symCol As Integer, what As String) As String
        Dim sb As New StringBuilder("<pre>" & vbCrLf), n = 0
        For Each r In Rows(f)
            Dim a = r.Split("^"c)
            If (ym = "" OrElse ym = "*" OrElse a(ymCol) = ym) AndAlso (sym = "" OrElse sym = "*" OrElse a(symCol) = sym) AndAlso Allowed(a(symCol)) Then
                sb.Append(r & vbCrLf) : n += 1
            End If
        Next
        Return Fin("พบ" & what & " " & n & " รายการ", sb.ToString() & "</pre>")
    End Function

    Function Clean(s As String) As String
        For d = 0 To 9 : s = s.Replace(ChrW(&HE50 + d), d.ToString()) : Next
        Return String.Concat(s.ToUpperInvariant().Where(Function(ch) "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ.-/_".Contains(ch)))
    End Function

    ' payments.txt: vendor code|invoice no.|tax no.|year-month|symbol|amount|net|unit|processed|paid|cheque
    ' Title with "!": not processed; no "!" in title: processed (stage 4); no "!" at all: paid (5).
    Function Cheque() As String
        Dim invNo = Clean(V("VendorINVNumber")), vc = V("VendorCode"), ym = V("YearMonth"), sym = V("VendorSymbol"), amt As Decimal
        If invNo = "" OrElse vc = "" Then Return Fin("ข้อมูลไม่เพียงพอสำหรับตรวจสอบการจ่ายเงิน!", "<p>ยังไม่มีจำนวนเงินที่ตรวจได้!</p>")
        For Each r In Rows("payments.txt")
            Dim f = r.Split("|"c)
            If f(0) <> vc OrElse Clean(f(1)) <> invNo OrElse (ym <> "" AndAlso f(3) <> ym) OrElse (sym <> "" AndAlso f(4) <> sym) Then Continue For
            Dim tb = "<table border=""1""><tr><td>เอกสาร</td><td>" & H(f(4) & " " & f(3) & " " & f(1)) & "</td></tr>" &
                "<tr><td>[1] จำนวนเงินชำระค่าสินค้า</td><td>" & H(f(5) & " " & f(7)) & "</td></tr>" &
                "<tr><td>[6] จำนวนเงินชำระพร้อมหัก (VAT/Withhold)</td><td>" & H(f(6) & " " & f(7)) & "</td></tr>" &
                "<tr><td>วันที่ดำเนินการจ่าย</td><td>" & H(f(8)) & "</td></tr><tr><td>วันที่จ่าย</td><td>" & H(f(9)) & "</td></tr>" &
                "<tr><td>เลขที่เช็ค</td><td>" & H(f(10)) & "</td></tr></table>"
            If Num(V("ApprovalAmounts").Replace(",", ""), amt) AndAlso amt <> Decimal.Parse(f(5), Invariant) Then Return Fin("จำนวนเงินที่อนุมัติไม่ตรงกับข้อมูลการจ่ายเงิน!", tb)
            If f(8) = "-" Then Return Fin("อยู่ระหว่างดำเนินการจ่ายเงิน!", tb)
            If f(9) = "-" Then Return Fin("ดำเนินการจ่ายเงินแล้ว เมื่อ " & f(8), tb & "<p>ยังไม่ได้จ่ายเงิน/ส่งมอบเช็ค!</p>")
            Return Fin("จ่ายเงินแล้ว เมื่อ " & f(9) & " เลขที่เช็ค " & f(10), tb)
        Next
        Return Fin("ไม่พบข้อมูลการจ่ายเงินของเอกสารนี้!", "")
    End Function

    ' documents.txt holds DocDetails fields 2 to 30, so field n is column n - 2 of a line.
    Function EditDoc() As String
        Dim docs = Rows("documents.txt"), hit = -1, code = V("OnlineCodeOrALVIVIAReceivedCode"), g As Decimal, x As Decimal
        For i = 0 To docs.Count - 1
            Dim f = docs(i).Split("^"c)
            If f(0) = V("YearMonth") AndAlso f(1) = V("VendorSymbol") AndAlso f(3) = V("DocType") AndAlso f(6) = V("Product") AndAlso
               (f(7).Split(" "c)(0) = V("GrossAmount") OrElse Num(f(7).Split(" "c)(0), x) AndAlso Num(V("GrossAmount"), g) AndAlso x = g) AndAlso
               (f(16) = code OrElse f(17) = code) Then
                If hit >= 0 Then Return Er("พบเอกสารตรงเงื่อนไขมากกว่าหนึ่งรายการ")
                hit = i
            End If
        Next
        If hit < 0 Then Return Er("ไม่พบเอกสารที่ต้องการแก้ไข")
        Dim d = docs(hit).Split("^"c)
        If Not Allowed(d(1)) Then Return Er("ไม่มีสิทธิแก้ไขเอกสารของ " & d(1))
        Dim items = V("EditingItem").Split("^"c), types = V("EditingType").Split("^"c), texts = V("EditingText").Split("^"c)
        If items.Length <> types.Length OrElse items.Length <> texts.Length Then Return Er("จำนวน EditingItem, EditingType และ EditingText ไม่เท่ากัน")
        Dim admin = CurUser(4).Contains("[ADMIN]")
        For k = 0 To items.Length - 1
            Dim c As Integer
            If Not Integer.TryParse(items(k), c) OrElse c < 1 OrElse c > 25 Then Return Er("EditingItem ไม่ถูกต้อง: " & items(k))
            If types(k) <> "R" Then Return Er("EditingType ไม่รองรับ: " & types(k))
            If Not admin AndAlso c <> 16 AndAlso c <> 20 AndAlso c <> 23 Then Return Er("ไม่มีสิทธิแก้ไขรายการที่ " & c)
            d(c + 3) = OneLine(texts(k))
        Next
        docs(hit) = String.Join("^", d)
        SaveRows("documents.txt", docs)
        Return Fin("แก้ไขเอกสาร " & d(16) & " เรียบร้อย " & items.Length & " รายการ", "")
    End Function

    Function Upload() As String
        If UpData Is Nothing OrElse UpData.Length = 0 Then Return Er("ไม่พบไฟล์ที่นำเข้า (AttachFile)")
        If UpData.Length > 20 * 1024 * 1024 Then Return Er("ไฟล์มีขนาดเกิน 20 MB")
        Dim ym = V("YearMonth"), sym = V("VendorSymbolAndVandorCode").Split("+"c)(0)
        If Not Regex.IsMatch(ym, "^\d{4}-\d{2}$") Then Return Er("YearMonth ไม่ถูกต้อง")
        If Not Regex.IsMatch(sym, "^[A-Za-z0-9_\-]{1,30}$") Then Return Er("VendorSymbol ไม่ถูกต้อง")
        If Not Allowed(sym) Then Return Er("ไม่มีสิทธินำเข้าสิ่งแนบของ " & sym)
        Dim dir = If(V("Product") = "EWC", EwcFiles, DocFiles) & "/" & ym & "/" & sym
        Dim ext = Path.GetExtension(UpName.Replace("\"c, "/"c)).ToLowerInvariant()
        If Not Regex.IsMatch(ext, "^\.[a-z0-9]{1,5}$") Then ext = ".dat"
        Dim name = sym & "_" & Now.ToString("yyyyMMddHHmmss", Invariant) & "_" & Rng.Next(1000, 10000) & ext
        Directory.CreateDirectory(FilePath(dir))
        File.WriteAllBytes(FilePath(dir & "/" & name), UpData)
        AppendRow("uploads.log", Stamp() & "|" & CurUser(0) & "|" & dir & "/" & name & "|" & UpName & "|" & V("DocType"))
        Return Fin("นำเข้าสิ่งแนบ สำเร็จ ชื่อไฟล์ ที่ จัดเก็บ คือ " & name & " (" & UpData.Length & " ไบต์)", "<p><a href=""" & H(dir & "/" & name) & """>" & H(name) & "</a></p>")
    End Function

    ' ---------------------------------------------------------------- web confirm reports
    ' reports.txt holds Form11's DocDetails fields 2 to 22, so field n is column n - 2 of a line.
    Function NewReport() As String
        Dim d = V("DataDetails"), sym = V("SPPSymbol"), x As Decimal
        If d.Contains("^") Then Return Er("DataDetails มีอักขระ ^")
        Dim p = OneLine(d).Split("|"c)
        If p.Length <> 10 Then Return Er("DataDetails ต้องมี 10 ช่องคั่นด้วย |")
        If p(1) <> sym Then Return Er("SPPSymbol ไม่ตรงกับ DataDetails")
        If p(3) <> "1" AndAlso p(3) <> "3" Then Return Er("ชนิดรายงานต้องเป็น 1 หรือ 3")
        If FindRow("vendors.txt", sym) Is Nothing Then Return Er("ไม่พบผู้ขาย " & sym)
        If Not Allowed(sym) Then Return Er("ไม่มีสิทธิรายงานของ " & sym)
        If p(3) = "1" AndAlso Not Num(p(4), x) Then Return Er("ปริมาณพลังงานไฟฟ้าต้องเป็นตัวเลข")
        Dim who = p(9), att = "-", k = p(9).IndexOf("\"c)
        If k >= 0 Then who = p(9).Substring(0, k) : att = If(p(9).Substring(k + 1).Trim() = "", "-", p(9).Substring(k + 1))
        Dim reps = Rows("reports.txt"), t = Stamp()
        Dim docNo = "WC" & (reps.Select(Function(r) CInt(Val(r.Split("^"c)(1).Substring(2)))).DefaultIfEmpty(0).Max() + 1).ToString("000000")
        reps.Add(String.Join("^", {sym, docNo}.Concat(p.Take(9)).Concat({who, t, "Waiting", "-", "-", "-", "-", "-", t & " Waiting สร้างโดย " & who.Split(";"c)(0) & ";", att})))
        SaveRows("reports.txt", reps)
        Return Fin("บันทึกรายงาน PAGE0" & p(3) & " เลขที่เอกสาร " & docNo & " สถานะ Waiting", "<p>" & docNo & "</p>")
    End Function

    Function EditReport() As String
        Dim reps = Rows("reports.txt"), i = reps.FindIndex(Function(r) r.Split("^"c)(0) = V("SPPSymbol") AndAlso r.Split("^"c)(1) = V("DOCNumber"))
        If i < 0 Then Return Er("ไม่พบเอกสาร " & V("DOCNumber") & " ของ " & V("SPPSymbol"))
        Dim f = reps(i).Split("^"c), nw = V("DOCStatus_NEW"), t = Stamp(), name = OneLine(V("RealName")), pos = V("Position"), att = "-", x As Decimal
        If f(13) <> V("DOCStatus_OLD") Then Return Er("สถานะเอกสารเปลี่ยนเป็น " & f(13) & " แล้ว")
        If Not Allowed(f(0)) Then Return Er("ไม่มีสิทธิแก้ไขเอกสารของ " & f(0))
        Dim k = pos.IndexOf("^"c)
        If k >= 0 Then att = OneLine(pos.Substring(k + 1)) : pos = pos.Substring(0, k)
        pos = OneLine(pos)
        Dim producer = CurUser(4).Contains("SPPX")
        If nw = "Waiting" Then
            If Not producer Then Return Er("ผู้ตรวจสอบต้องเลือก Accept, Reject หรือ Pending")
            If f(13) <> "Waiting" Then Return Er("แก้ไขได้เฉพาะเอกสารสถานะ Waiting")
            If f(5) = "1" AndAlso Not Num(V("Value1"), x) Then Return Er("ปริมาณพลังงานไฟฟ้าต้องเป็นตัวเลข")
            Dim c = If(f(5) = "1", 6, 8)
            f(c) = OneLine(V("Value1")) : f(c + 1) = OneLine(V("Value2"))
            f(10) = OneLine(V("Remark")) : f(11) = name & ";" & pos : f(12) = t : f(20) = att
            f(19) &= t & " แก้ไข (Waiting) โดย " & name & ";"
        ElseIf nw = "Accept" OrElse nw = "Reject" OrElse nw = "Pending" Then
            If producer Then Return Er("ผู้ผลิตไม่สามารถกำหนดผลการตรวจสอบได้")
            If f(13) <> "Waiting" AndAlso f(13) <> "Pending" Then Return Er("เอกสารสถานะ " & f(13) & " ไม่สามารถตรวจสอบซ้ำได้")
            f(13) = nw : f(16) = OneLine(V("Comment")) : f(17) = name & ";" & pos : f(18) = t
            f(14) = (Convert.ToInt64(Md5(String.Join("^", f)).Substring(0, 12), 16) Mod 1000000).ToString("000000")
            f(15) = Rng.Next(0, 1000000).ToString("000000")
            f(19) &= t & " " & nw & " โดย " & name & ";"
        Else
            Return Er("DOCStatus_NEW ไม่ถูกต้อง: " & nw)
        End If
        reps(i) = String.Join("^", f)
        SaveRows("reports.txt", reps)
        Return Fin("บันทึกเอกสาร " & f(1) & " เรียบร้อย|" & f(1) & " " & f(13) & "|" & t & " โดย " & name & "|" & f(14) & "|" & f(15), "")
    End Function

    ' EWC_Details.asp / EWC_Prompt.asp: writes URL39/<year-month>_<symbol>_<number>-P1.html (or -P3).
    Function MakeReportPage() As String
        Dim sym = V("SPPSymbol"), dn = V("DOCNumber")
        If Not Regex.IsMatch(dn, "^WC\d+-P[13]$") Then Return Er("DOCNumber ต้องเป็น เลขที่เอกสาร-P1 หรือ -P3")
        Dim f = Rows("reports.txt").Select(Function(r) r.Split("^"c)).FirstOrDefault(Function(a) a(0) = sym AndAlso a(1) & "-P" & a(5) = dn)
        If f Is Nothing Then Return Er("ไม่พบเอกสาร " & dn & " ของ " & sym)
        If Not Allowed(sym) Then Return Er("ไม่มีสิทธิเปิดเอกสารของ " & sym)
        If f(13) <> "Accept" Then Return Er("เอกสารยังไม่ได้รับการยอมรับ (สถานะ " & f(13) & ")")
        Dim baseName = f(4) & "_" & sym & "_" & dn, md = Md5("[" & f(14) & "][" & f(15) & "]")
        Dim company = If(V("CompanyName") <> "", V("CompanyName"), FindRow("vendors.txt", sym)(1))
        Directory.CreateDirectory(FilePath(ReportFiles))
        WriteBmp(FilePath(ReportFiles & "/" & baseName & ".bmp"), md)
        Dim qr = String.Concat((f(14) & f(15)).Select(Function(ch) "Q" & ((AscW(ch) - 48 + 8) Mod 10).ToString()))
        Dim show = Function(s As String) If(s.Contains("[[SHOW]]"), s.Replace("[[SHOW]]", ""), "-")
        Dim tbl As New List(Of String) From {"บริษัท", company, "ผู้ขาย", sym, "ประจำงวด", f(4), "เลขที่เอกสาร", dn, "สถานะ", f(13)}
        If f(5) = "1" Then tbl.AddRange({"ปริมาณพลังงานไฟฟ้าซื้อขาย (kWh)", f(6), "ข้อสังเกตมาตรวัด", f(7)}) Else tbl.AddRange({"วันอาทิตย์/หยุดพิเศษที่เลือก", f(8), "เหตุการณ์กระทบการซื้อขาย", f(9)})
        tbl.AddRange({"หมายเหตุ", show(f(10)), "ความเห็นผู้ตรวจสอบ", show(f(16)), "ผู้จัดทำ", f(11).Replace(";", " ") & " " & f(12),
                       "ผู้ตรวจสอบ", f(17).Replace(";", " ") & " " & f(18), "ผู้พิมพ์เอกสาร", V("RealName") & " " & V("Position") & " (" & V("EIMVersion") & ") " & Stamp(), "QR", qr})
        Dim sb As New StringBuilder("<img src=""" & ReportFiles & "/" & baseName & ".bmp"" alt=""EWC""><h2>ALVIVIA Web Confirm (EWC)</h2><table border=""1"">")
        For j = 0 To tbl.Count - 1 Step 2
            sb.Append("<tr><td>" & H(tbl(j)) & "</td><td>" & H(tbl(j + 1)) & "</td></tr>")
        Next
        sb.Append("</table><p>MD5 " & Inp("MD5_String", md) & "</p>")
        File.WriteAllText(FilePath(ReportFiles & "/" & baseName & ".html"), Page("EWC " & baseName, sb.ToString()), U8)
        ' The answer shows the page itself: Form13 reads its first image and MD5_String from it.
        Return Fin("ALVIVIA Web Confirm (EWC) สร้างเอกสาร " & baseName & ".html เรียบร้อย", sb.ToString() & "<p><a href=""" & ReportFiles & "/" & baseName & ".html"">" & baseName & "</a></p>")
    End Function

    ' A 240x48 24-bit bitmap: a navy band on top, then bars drawn from the MD5 hex digits.
    Sub WriteBmp(f As String, hex As String)
        Const Wd = 240, Ht = 48
        Dim px(Wd * Ht * 3 - 1) As Byte
        For y = 0 To Ht - 1
            For x = 0 To Wd - 1
                Dim rgb = &HFFFFFF, bit = (x - 8) \ 2
                If y < 6 Then
                    rgb = &H1F3A93
                ElseIf y >= 10 AndAlso y < 44 AndAlso x >= 8 AndAlso x < 232 AndAlso ((Convert.ToInt32(hex(bit \ 4 Mod 32).ToString(), 16) >> (bit Mod 4)) And 1) = 1 Then
                    rgb = 0
                End If
                Dim o = ((Ht - 1 - y) * Wd + x) * 3
                px(o) = CByte(rgb And 255) : px(o + 1) = CByte((rgb >> 8) And 255) : px(o + 2) = CByte(rgb >> 16)
            Next
        Next
        Using w = New BinaryWriter(File.Create(f))
            w.Write(New Byte() {66, 77})
            For Each n In {54 + px.Length, 0, 54, 40, Wd, Ht}
                w.Write(n)
            Next
            w.Write(CShort(1)) : w.Write(CShort(24))
            For Each n In {0, px.Length, 2835, 2835, 0, 0}
                w.Write(n)
            Next
            w.Write(px)
        End Using
    End Sub
End Module
