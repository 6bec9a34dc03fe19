' mono-webkit: a stand-in for the browser engine that Debian's Mono lacks.
' Mono's System.Windows.Forms.WebBrowser loads the assembly "mono-webkit" and creates
' Mono.WebKit.WebBrowser (a Mono.WebBrowser.IWebBrowser) when MONO_BROWSER_ENGINE=webkit.
' It renders nothing and runs no script. It fetches pages over HTTP, keeps their source, title
' and form elements (input, textarea, select, form, img, button), gets and sets their attributes,
' posts the enclosing form on a submit click (multipart/form-data when it holds a file input),
' asks for a file with an OpenFileDialog on a file input click, shows the page's text in a
' read-only TextBox (text inputs and textareas as their current values), and raises LoadStarted /
' LoadFinished. Members nothing calls throw NotSupportedException (grouped, several interface
' members to one), and those WinForms calls without need are no-ops. Built against ref/ (see
' there why), bound to the GAC's Mono.WebBrowser 4.0.0.0 at run time.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Mono.WebBrowser
Imports Mono.WebBrowser.DOM
Imports WF = System.Windows.Forms

Namespace Mono.WebKit

    Public Class WebBrowser
        Implements IWebBrowser, INavigation

        Private Shared ReadOnly Cookies As New CookieContainer()
        Private host As WF.Control      ' hidden control: its BeginInvoke brings fetched pages to the UI thread
        Private view As WF.TextBox      ' the page's text, filling the WebBrowser control
        Private wb As WF.WebBrowser     ' the control this engine serves
        Private doc As Doc
        Private nav As Integer          ' navigation counter: a load that is not the latest is dropped
        Private loading As Boolean
        Private closed As Boolean

        Friend Shared Function NS() As Exception
            Return New NotSupportedException("mono-webkit stand-in")
        End Function

        ''' <summary>
        ''' The engine draws nothing into the given handle. It docks a read-only TextBox into the
        ''' owning control, so sizing comes from Dock and Resize has nothing to do, where a real
        ''' engine renders the page into that window.
        ''' </summary>
        Public Function Load(handle As IntPtr, width As Integer, height As Integer) As Boolean Implements IWebBrowser.Load
            host = New WF.Control()
            Dim created = host.Handle
            Dim owner = WF.Control.FromHandle(handle)
            If owner IsNot Nothing Then
                view = New WF.TextBox() With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
                    .ScrollBars = WF.ScrollBars.Both, .Dock = WF.DockStyle.Fill}
                owner.Controls.Add(view)
                ' Mono's WebBrowser.DocumentTitle/DocumentType read a field that only the Document
                ' property fills: fill it before the application's DocumentCompleted handlers run.
                wb = TryCast(owner, WF.WebBrowser)
                If wb IsNot Nothing Then AddHandler wb.DocumentCompleted, Sub(s, e) Touch(wb.Document)
            End If
            Return True
        End Function

        Private Shared Sub Touch(o As Object)
        End Sub

        Public Sub Shutdown() Implements IWebBrowser.Shutdown
            closed = True : nav += 1
            If host IsNot Nothing Then host.Dispose()
        End Sub

        ' ---- navigation ----
        Public Sub Go(url As String) Implements INavigation.Go
            url = If(url, "").Trim()
            If url = "" Then url = "about:blank"
            If Not Regex.IsMatch(url, "^[a-zA-Z][a-zA-Z0-9+.-]*:") Then url = "http://" & url
            Dim u As Uri = Nothing
            If url <> "about:blank" Then url = If(Uri.TryCreate(url, UriKind.Absolute, u), u.AbsoluteUri, "about:blank")
            Start(url, Nothing, Nothing)
        End Sub

        Public Sub [Stop]() Implements INavigation.Stop
            nav += 1 : loading = False
        End Sub

        ' Mono's WebBrowser.Refresh, which every change of Enabled runs (so each modal dialog, even a
        ' MsgBox, twice), drops its Document. IE keeps the page and raises no event: mark the same
        ' page, with its changes, ready again.
        Public Sub Reload(option1 As ReloadOption) Implements INavigation.Reload
            If closed OrElse loading OrElse doc Is Nothing OrElse wb Is Nothing Then Return
            GetType(WF.WebBrowserBase).GetField("documentReady", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(wb, True)
            Touch(wb.Document)
        End Sub

        Private Sub Start(url As String, body As Byte(), type As String)
            nav += 1 : loading = True
            Dim id = nav
            RaiseEvent LoadStarted(Me, New LoadStartedEventArgs(url, ""))
            ' Only LoadStarted and LoadFinished are ever raised in this stub. The progress,
            ' status, commit and security events declared below never fire, unlike a real engine,
            ' which reports them while a page loads.
            ThreadPool.QueueUserWorkItem(Sub(o) Finish(id, Fetch(url, body, type)))
        End Sub

        Private Function Fetch(url As String, body As Byte(), type As String) As Doc
            If url = "about:blank" Then Return New Doc(Me, url, New Byte() {}, "text/html")
            Try
                Dim req = WebRequest.Create(url)
                Dim http = TryCast(req, HttpWebRequest)
                If http IsNot Nothing Then
                    ' Cookies live in one in-memory container shared by every instance and are
                    ' lost when the process ends. A real browser engine also keeps persistent
                    ' cookies on disk between runs.
                    http.CookieContainer = Cookies
                    http.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; mono-webkit)"
                    If http.RequestUri.IsLoopback Then http.Proxy = Nothing
                End If
                If body IsNot Nothing Then
                    req.Method = "POST" : req.ContentType = type : req.ContentLength = body.Length
                    Using s = req.GetRequestStream()
                        s.Write(body, 0, body.Length)
                    End Using
                End If
                Dim resp As WebResponse
                Try
                    resp = req.GetResponse()
                Catch ex As WebException When ex.Response IsNot Nothing
                    resp = ex.Response      ' an HTTP error still shows its page
                End Try
                Using resp
                    Dim ms As New MemoryStream()
                    resp.GetResponseStream().CopyTo(ms)
                    Return New Doc(Me, resp.ResponseUri.AbsoluteUri, ms.ToArray(), resp.ContentType)
                End Using
            Catch ex As Exception
                Dim page = "<html><head><title>Cannot display the webpage</title></head><body>" &
                    WebUtility.HtmlEncode(url & ": " & ex.Message) & "</body></html>"
                Return New Doc(Me, url, Encoding.UTF8.GetBytes(page), "text/html; charset=utf-8")
            End Try
        End Function

        ' Worker thread: hand the page to the UI thread.
        Private Sub Finish(id As Integer, d As Doc)
            Try
                If Not closed AndAlso Not host.IsDisposed Then host.BeginInvoke(New Action(Sub() Show(id, d)))
            Catch ex As Exception   ' disposed meanwhile
            End Try
        End Sub

        Private Sub Show(id As Integer, d As Doc)
            If closed OrElse id <> nav Then Return
            doc = d : loading = False
            ShowText(d)
            ' The designer's empty Url: IE loads it only once the form is shown, so a form that is
            ' only created (as Form8 is for its CheckErrorInput) raises nothing for it.
            If d.Url = "about:blank" Then Return
            RaiseEvent LoadFinished(Me, New LoadFinishedEventArgs(d.Url))
        End Sub

        ' The text of the page shown, with its fields' values as they are now.
        Friend Sub ShowText(d As Doc)
            If d Is doc AndAlso view IsNot Nothing AndAlso Not view.IsDisposed Then view.Text = d.Text
        End Sub

        ' ---- what InvokeMember("click") / ("submit") does ----
        Friend Sub Click(e As El)
            ' No script runs, so onclick handlers and the page's own checks never fire. Only file
            ' inputs and submit or image buttons act here, and every other element ignores the
            ' click, unlike a real browser.
            Dim type = e.InputType
            If e.Tag = "input" AndAlso type = "file" Then
                Using dlg As New WF.OpenFileDialog()
                    ' The chosen path is stored in the value attribute, so code can read it back
                    ' and can also set it. A real browser keeps the selected file apart from the
                    ' attribute and does not let a page set it.
                    e.Attrs("value") = If(dlg.ShowDialog() = WF.DialogResult.OK, dlg.FileName, "")
                End Using
            ElseIf (e.Tag = "input" AndAlso (type = "submit" OrElse type = "image")) OrElse (e.Tag = "button" AndAlso type = "submit") Then
                Submit(e.Form, e)
            End If
        End Sub

        Friend Sub Submit(form As El, button As El)
            If form Is Nothing Then Return
            Dim d = form.Doc, enc = d.Enc
            Dim fields As New List(Of KeyValuePair(Of String, El))
            For Each e In d.Elements.Where(Function(x) x.Form Is form)
                Dim name = e.GetAttribute("name")
                If name = "" Then name = e.GetAttribute("id")
                If name = "" OrElse e.Attrs.ContainsKey("disabled") Then Continue For
                Select Case e.Tag & "/" & e.InputType
                    ' An image button is sent here as name=value, whereas a real browser sends the
                    ' click coordinates as name.x and name.y.
                    Case "input/submit", "input/image", "button/submit" : If e IsNot button Then Continue For
                    Case "input/button", "input/reset", "button/button", "button/reset" : Continue For
                    Case "input/checkbox", "input/radio" : If Not e.Attrs.ContainsKey("checked") Then Continue For
                    Case "form/", "img/" : Continue For
                End Select
                fields.Add(New KeyValuePair(Of String, El)(name, e))
            Next
            Dim action = Resolve(d.Url, form.GetAttribute("action"))
            Dim hasFile = d.Elements.Any(Function(x) x.Form Is form AndAlso x.Tag = "input" AndAlso x.InputType = "file")
            If hasFile OrElse form.GetAttribute("enctype").ToLowerInvariant().Contains("multipart") Then
                Dim boundary = "----MonoWebKit" & Guid.NewGuid().ToString("N")
                Using ms As New MemoryStream()
                    Dim put = Sub(s As String)
                                  Dim b = enc.GetBytes(s)
                                  ms.Write(b, 0, b.Length)
                              End Sub
                    For Each f In fields
                        put("--" & boundary & vbCrLf & "Content-Disposition: form-data; name=""" & f.Key & """")
                        If f.Value.InputType = "file" Then
                            Dim path = f.Value.GetAttribute("value")
                            put("; filename=""" & If(path = "", "", IO.Path.GetFileName(path)) & """" & vbCrLf &
                                "Content-Type: application/octet-stream" & vbCrLf & vbCrLf)
                            If path <> "" AndAlso File.Exists(path) Then
                                Dim bytes = File.ReadAllBytes(path)
                                ms.Write(bytes, 0, bytes.Length)
                            End If
                            put(vbCrLf)
                        Else
                            put(vbCrLf & vbCrLf & f.Value.FormValue & vbCrLf)
                        End If
                    Next
                    put("--" & boundary & "--" & vbCrLf)
                    Start(action, ms.ToArray(), "multipart/form-data; boundary=" & boundary)
                End Using
            Else
                Dim query = String.Join("&", fields.Select(Function(f) UrlEncode(f.Key, enc) & "=" & UrlEncode(f.Value.FormValue, enc)))
                If form.GetAttribute("method").Trim().ToLowerInvariant() = "get" Then
                    Dim q = action.IndexOfAny({"?"c, "#"c})
                    Start(If(q < 0, action, action.Substring(0, q)) & "?" & query, Nothing, Nothing)
                Else
                    Start(action, Encoding.ASCII.GetBytes(query), "application/x-www-form-urlencoded")
                End If
            End If
        End Sub

        Private Shared Function UrlEncode(s As String, enc As Encoding) As String
            Dim sb As New StringBuilder()
            For Each b In enc.GetBytes(s)
                Dim c = ChrW(b)
                If Char.IsLetterOrDigit(c) AndAlso b < 128 OrElse "*-._".IndexOf(c) >= 0 Then
                    sb.Append(c)
                ElseIf c = " "c Then
                    sb.Append("+"c)
                Else
                    sb.Append("%"c).Append(b.ToString("X2"))
                End If
            Next
            Return sb.ToString()
        End Function

        ' Resolves a link against the page URL by hand (Uri.TryCreate("/x") is file:///x on Unix).
        Friend Shared Function Resolve(page As String, ref As String) As String
            ref = If(ref, "").Trim()
            If Regex.IsMatch(ref, "^[a-zA-Z][a-zA-Z0-9+.-]*:") Then Return ref
            Dim baseUri As New Uri(page)
            Dim path As String
            If ref = "" Then
                path = baseUri.PathAndQuery
            ElseIf ref.StartsWith("//") Then
                Return New Uri(baseUri.Scheme & ":" & ref).AbsoluteUri
            ElseIf ref.StartsWith("/") Then
                path = ref
            ElseIf ref.StartsWith("?") Then
                path = baseUri.AbsolutePath & ref
            ElseIf ref.StartsWith("#") Then
                path = baseUri.PathAndQuery & ref
            Else
                path = baseUri.AbsolutePath.Substring(0, baseUri.AbsolutePath.LastIndexOf("/"c) + 1) & ref
            End If
            Return New Uri(baseUri.Scheme & "://" & baseUri.Authority & path).AbsoluteUri
        End Function

        ' ---- IWebBrowser ----
        Public ReadOnly Property Document As IDocument Implements IWebBrowser.Document
            Get
                Return doc
            End Get
        End Property
        Public ReadOnly Property Navigation As INavigation Implements IWebBrowser.Navigation
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Initialized As Boolean Implements IWebBrowser.Initialized
            Get
                Return host IsNot Nothing
            End Get
        End Property
        Public ReadOnly Property Window As IWindow Implements IWebBrowser.Window
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' Offline is only stored. Nothing in this stub reads it, so setting it does not stop
        ''' fetches as it would in a real engine.
        ''' </summary>
        Public Property Offline As Boolean Implements IWebBrowser.Offline
        ' Called by WinForms, nothing to do.
        Public Sub Ignore() Implements IWebBrowser.Activate, IWebBrowser.Deactivate, IWebBrowser.FocusOut
        End Sub
        Public Sub FocusIn(focus As FocusOption) Implements IWebBrowser.FocusIn
        End Sub
        Public Sub Resize(width As Integer, height As Integer) Implements IWebBrowser.Resize
        End Sub

        Public Event LoadStarted As LoadStartedEventHandler Implements IWebBrowser.LoadStarted
        Public Event LoadFinished As LoadFinishedEventHandler Implements IWebBrowser.LoadFinished
        Public Event LoadCommited As LoadCommitedEventHandler Implements IWebBrowser.LoadCommited
        Public Event ProgressChanged As ProgressChangedEventHandler Implements IWebBrowser.ProgressChanged
        Public Event StatusChanged As StatusChangedEventHandler Implements IWebBrowser.StatusChanged
        Public Event SecurityChanged As SecurityChangedEventHandler Implements IWebBrowser.SecurityChanged
        Public Event ContextMenuShown As ContextMenuEventHandler Implements IWebBrowser.ContextMenuShown
        Public Event NavigationRequested As NavigationRequestedEventHandler Implements IWebBrowser.NavigationRequested
        Public Event CreateNewWindow As CreateNewWindowEventHandler Implements IWebBrowser.CreateNewWindow
        Public Event Alert As AlertEventHandler Implements IWebBrowser.Alert
        Public Event Focus As EventHandler Implements IWebBrowser.Focus
        Public Event NodeEvent As NodeEventHandler Implements IWebBrowser.KeyDown, IWebBrowser.KeyPress, IWebBrowser.KeyUp,
            IWebBrowser.MouseClick, IWebBrowser.MouseDoubleClick, IWebBrowser.MouseDown, IWebBrowser.MouseEnter,
            IWebBrowser.MouseLeave, IWebBrowser.MouseMove, IWebBrowser.MouseUp

        ' ---- not supported (nothing calls them) ----
        Public Sub NotSupported(text As String) Implements IWebBrowser.Render, IWebBrowser.ExecuteScript
            Throw NS()
        End Sub
        Public Sub NotSupported(data As Byte()) Implements IWebBrowser.Render
            Throw NS()
        End Sub
        Public Sub NotSupported(html As String, uri As String, contentType As String) Implements IWebBrowser.Render
            Throw NS()
        End Sub
        Public Sub NotSupported() Implements INavigation.Home, INavigation.Reload
            Throw NS()
        End Sub
        Public Sub NotSupported(index As Integer) Implements INavigation.Go
            Throw NS()
        End Sub
        Public Sub NotSupported(index As Integer, relative As Boolean) Implements INavigation.Go
            Throw NS()
        End Sub
        Public Sub NotSupported(url As String, flags As LoadFlags) Implements INavigation.Go
            Throw NS()
        End Sub
        Public Function NotSupportedMove() As Boolean Implements INavigation.Back, INavigation.Forward
            Throw NS()
        End Function
        Public ReadOnly Property NotSupportedFlag As Boolean Implements INavigation.CanGoBack, INavigation.CanGoForward
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property HistoryCount As Integer Implements INavigation.HistoryCount
            Get
                Throw NS()
            End Get
        End Property
    End Class

    ' Members every node shares; the rest throw.
    Friend MustInherit Class Node
        Implements INode
        Protected Shared Function NS() As Exception
            Return WebBrowser.NS()
        End Function
        Public MustOverride ReadOnly Property Owner As IDocument Implements INode.Owner
        Public MustOverride ReadOnly Property Type As NodeType Implements INode.Type
        Public Overridable Property Value As String Implements INode.Value
            Get
                Throw NS()
            End Get
            Set(v As String)
                Throw NS()
            End Set
        End Property
        Public Overrides Function Equals(obj As Object) As Boolean Implements INode.Equals
            Return MyBase.Equals(obj)
        End Function
        Public Overrides Function GetHashCode() As Integer Implements INode.GetHashCode
            Return MyBase.GetHashCode()
        End Function
        Public Event NodeEvent As NodeEventHandler Implements INode.Click, INode.DoubleClick, INode.KeyDown, INode.KeyPress,
            INode.KeyUp, INode.MouseDown, INode.MouseEnter, INode.MouseLeave, INode.MouseMove, INode.MouseOver,
            INode.MouseUp, INode.OnFocus, INode.OnBlur
        Public Sub AttachEventHandler(eventName As String, handler As [Delegate]) Implements INode.AttachEventHandler, INode.DetachEventHandler
        End Sub
        Public Sub AttachEventHandler(eventName As String, handler As EventHandler) Implements INode.AttachEventHandler, INode.DetachEventHandler
        End Sub

        ' ---- not supported (nothing calls them) ----
        Public ReadOnly Property NotSupportedNode As INode Implements INode.FirstChild, INode.LastChild, INode.Next, INode.Parent, INode.Previous
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property ChildNodes As INodeList Implements INode.ChildNodes
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property Attributes As IAttributeCollection Implements INode.Attributes
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property LocalName As String Implements INode.LocalName
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property AccessibleObject As IntPtr Implements INode.AccessibleObject
            Get
                Throw NS()
            End Get
        End Property
        Public Function NotSupported(a As INode, b As INode) As INode Implements INode.InsertBefore, INode.ReplaceChild
            Throw NS()
        End Function
        Public Function NotSupported(child As INode) As INode Implements INode.RemoveChild, INode.AppendChild
            Throw NS()
        End Function
        Public Sub FireEvent(eventName As String) Implements INode.FireEvent
            Throw NS()
        End Sub
    End Class

    ' A fetched page. An element's Owner is a view of it (Target set) on which InvokeScript acts.
    Friend Class Doc
        Inherits Node
        Implements IDocument, IDocumentType

        Friend ReadOnly Browser As WebBrowser, Url As String, Source As String, Enc As Encoding
        Private ReadOnly Shown As String     ' the page as a browser shows it, fields still as tags
        Friend ReadOnly Elements As New List(Of El)
        Friend ReadOnly Root As El, IsText As Boolean
        Private titleText As String = ""
        Private Target As El

        Friend Sub New(browser As WebBrowser, url As String, data As Byte(), contentType As String)
            Me.Browser = browser : Me.Url = url
            contentType = If(contentType, "").ToLowerInvariant()
            IsText = contentType.Contains("text/plain")
            Enc = PickEncoding(data, contentType)
            Dim skip = Enc.GetPreamble().Length
            If skip = 0 OrElse data.Length < skip OrElse Not data.Take(skip).SequenceEqual(Enc.GetPreamble()) Then skip = 0
            Source = Enc.GetString(data, skip, data.Length - skip)
            Root = New El(Me, "html", Nothing, Source)
            If IsText Then Return
            Parse()
            Dim t = Regex.Replace(Source, "<!--.*?-->|<(script|style|title)\b.*?</\1\s*>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            Shown = Regex.Replace(t, "<(br|/p|/div|/tr|/h\d|/li|/table|/form)\b[^>]*>", vbLf, RegexOptions.IgnoreCase)
        End Sub

        ' The page's text; each text input and textarea stands as its value, where it is on the page.
        Friend ReadOnly Property Text As String
            Get
                If IsText Then Return Source
                Dim fields = Elements.Where(Function(e) e.Tag = "input" OrElse e.Tag = "textarea").ToList(), k = -1
                Dim t = Regex.Replace(Shown, "<textarea\b.*?</textarea\s*>|<input\b[^>]*>",
                    Function(m)
                        k += 1
                        Dim e = fields(k)
                        Return If(e.Tag = "textarea" OrElse e.InputType = "text", " " & WebUtility.HtmlEncode(e.Value) & " ", "")
                    End Function, RegexOptions.Singleline Or RegexOptions.IgnoreCase)
                t = WebUtility.HtmlDecode(Regex.Replace(t, "<[^>]*>", ""))
                Return String.Join(vbCrLf, t.Split(ControlChars.Lf).Select(Function(l) l.Trim()).Where(Function(l) l <> ""))
            End Get
        End Property

        ' Content-Type charset, then <meta charset>, else UTF-8 (a UTF-8 BOM wins).
        Private Shared Function PickEncoding(data As Byte(), contentType As String) As Encoding
            If data.Length >= 3 AndAlso data(0) = &HEF AndAlso data(1) = &HBB AndAlso data(2) = &HBF Then Return New UTF8Encoding(True)
            Dim m = Regex.Match(contentType, "charset\s*=\s*[""']?([\w.:-]+)")
            If Not m.Success Then m = Regex.Match(Encoding.ASCII.GetString(data, 0, Math.Min(data.Length, 4096)),
                "<meta[^>]+charset\s*=\s*[""']?([\w.:-]+)", RegexOptions.IgnoreCase)
            If m.Success Then
                Dim name = m.Groups(1).Value.ToLowerInvariant()
                If name = "tis-620" OrElse name = "iso-8859-11" Then name = "windows-874"
                Try
                    Return Encoding.GetEncoding(name)
                Catch ex As ArgumentException
                End Try
            End If
            Return New UTF8Encoding(False)
        End Function

        Private Sub Parse()
            Dim form As El = Nothing
            Const opts = RegexOptions.Singleline Or RegexOptions.IgnoreCase
            ' The page is scanned with regular expressions and not parsed into a tree. Only the
            ' first title, forms, inputs, images, buttons, textareas and selects are kept. A
            ' field's form is the last form tag opened before it, so neither the form attribute
            ' nor the markup errors a browser repairs are taken into account.
            For Each m As Match In Regex.Matches(Source, "<!--.*?-->|<(script|style)\b.*?</\1\s*>|<(textarea|select|title)\b([^>]*)>(.*?)</\2\s*>|<(/?)(\w+)([^>]*)>", opts)
                Dim tag = If(m.Groups(2).Success, m.Groups(2).Value, m.Groups(6).Value).ToLowerInvariant()
                If m.Groups(5).Value = "/" Then
                    If tag = "form" Then form = Nothing
                    Continue For
                End If
                Select Case tag
                    Case "title"
                        If titleText = "" Then titleText = Regex.Replace(WebUtility.HtmlDecode(m.Groups(4).Value), "[ \t\r\n\f]+", " ").Trim()
                    Case "textarea"
                        Dim e As New El(Me, tag, form, m.Value, m.Groups(3).Value)
                        e.Attrs("value") = Regex.Replace(WebUtility.HtmlDecode(m.Groups(4).Value), "^\r?\n", "")
                        Elements.Add(e)
                    Case "select"
                        Dim e As New El(Me, tag, form, m.Value, m.Groups(3).Value)
                        Dim chosen As String = Nothing
                        For Each o As Match In Regex.Matches(m.Groups(4).Value, "<option\b([^>]*)>(.*?)(?=<option\b|</option|$)", opts)
                            Dim a = El.ParseAttributes(o.Groups(1).Value)
                            Dim v = If(a.ContainsKey("value"), a("value"), WebUtility.HtmlDecode(o.Groups(2).Value).Trim())
                            ' Only one option value is kept, even for a select marked multiple. A
                            ' real browser sends every selected option of a multiple select, and
                            ' none when no option is selected, where this picks the first.
                            If chosen Is Nothing OrElse a.ContainsKey("selected") Then chosen = v
                            If a.ContainsKey("selected") Then Exit For
                        Next
                        e.Attrs("value") = If(chosen, "")
                        Elements.Add(e)
                    Case "form"
                        form = New El(Me, tag, Nothing, m.Value, m.Groups(7).Value)
                        Elements.Add(form)
                    Case "input", "img", "button"
                        Elements.Add(New El(Me, tag, form, m.Value, m.Groups(7).Value))
                End Select
            Next
        End Sub

        Friend Function ViewOf(e As El) As Doc
            Dim v = DirectCast(MemberwiseClone(), Doc)
            v.Target = e
            Return v
        End Function

        Friend Function ByTag(tag As String) As Coll
            tag = tag.ToLowerInvariant()
            Return New Coll(Elements.Where(Function(e) tag = "*" OrElse e.Tag = tag))
        End Function

        ' HtmlElement.InvokeMember(name) sends "eval ('name()');" here.
        Public Function InvokeScript(script As String) As String Implements IDocument.InvokeScript
            ' Script is not executed. Only a call written as click() or submit() on an element's
            ' view has any effect, and every other script is ignored and gives Nothing, where a
            ' real engine runs it and returns its result.
            Dim m = Regex.Match(If(script, ""), "(\w+)\s*\(\s*\)")
            If Target Is Nothing OrElse Not m.Success Then Return Nothing
            Select Case m.Groups(1).Value.ToLowerInvariant()
                Case "click" : Browser.Click(Target)
                Case "submit" : Browser.Submit(If(Target.Tag = "form", Target, Target.Form), Nothing)
            End Select
            Return Nothing
        End Function

        Public Function GetElementById(id As String) As IElement Implements IDocument.GetElementById
            Return If(Elements.FirstOrDefault(Function(e) e.GetAttribute("id") = id), Elements.FirstOrDefault(Function(e) e.GetAttribute("name") = id))
        End Function
        Public Function GetElementsByTagName(tag As String) As IElementCollection Implements IDocument.GetElementsByTagName
            Return ByTag(tag)
        End Function
        Public ReadOnly Property Forms As IElementCollection Implements IDocument.Forms
            Get
                Return ByTag("form")
            End Get
        End Property
        Public ReadOnly Property Images As IElementCollection Implements IDocument.Images
            Get
                Return ByTag("img")
            End Get
        End Property
        Public Property Title As String Implements IDocument.Title
            Get
                Return titleText
            End Get
            Set(value As String)
                titleText = value
            End Set
        End Property
        Public ReadOnly Property DocumentUrl As String Implements IDocument.Url
            Get
                Return Url
            End Get
        End Property
        Public ReadOnly Property DocumentElement As IElement Implements IDocument.DocumentElement
            Get
                Return Root
            End Get
        End Property
        Public ReadOnly Property Body As IElement Implements IDocument.Body
            Get
                ' Each call builds a new element whose OuterHTML and InnerText are the page's
                ' plain text, not its markup. In a real engine, the body element holds the parsed
                ' HTML.
                Return New El(Me, "body", Nothing, Text)
            End Get
        End Property
        Public ReadOnly Property DocType As IDocumentType Implements IDocument.DocType
            Get
                Return Me
            End Get
        End Property
        Public ReadOnly Property Name As String Implements IDocumentType.Name
            Get
                Return If(IsText, "Text Document", "HTML Document")
            End Get
        End Property
        Public Property Charset As String Implements IDocument.Charset
            Get
                Return Enc.WebName
            End Get
            Set(value As String)
                Throw NS()
            End Set
        End Property
        Public ReadOnly Property Domain As String Implements IDocument.Domain
            Get
                Return New Uri(Url).Host
            End Get
        End Property
        Public ReadOnly Property Window As IWindow Implements IDocument.Window
            Get
                Return Nothing
            End Get
        End Property
        Public Overrides ReadOnly Property Owner As IDocument
            Get
                Return Nothing
            End Get
        End Property
        Public Overrides ReadOnly Property Type As NodeType
            Get
                Return NodeType.Document
            End Get
        End Property
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Doc)
            Return o IsNot Nothing AndAlso o.Root Is Root
        End Function
        Public Overrides Function GetHashCode() As Integer Implements IDocument.GetHashCode
            Return Root.GetHashCode()
        End Function
        Public Event LoadStopped As EventHandler Implements IDocument.LoadStopped

        ' ---- not supported (nothing calls them) ----
        Public Property NotSupportedText As String Implements IDocument.ActiveLinkColor, IDocument.Background, IDocument.BackColor,
                IDocument.Cookie, IDocument.ForeColor, IDocument.LinkColor, IDocument.VisitedLinkColor
            Get
                Throw NS()
            End Get
            Set(v As String)
                Throw NS()
            End Set
        End Property
        Public ReadOnly Property NotSupportedInfo As String Implements IDocumentType.PublicId, IDocumentType.SystemId, IDocumentType.InternalSubset
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property NotSupportedList As IElementCollection Implements IDocument.Anchors, IDocument.Applets, IDocument.Links
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property NotSupportedMap As INamedNodeMap Implements IDocumentType.Entities, IDocumentType.Notations
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property Active As IElement Implements IDocument.Active
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property Implementation As IDOMImplementation Implements IDocument.Implementation
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property Stylesheets As IStylesheetList Implements IDocument.Stylesheets
            Get
                Throw NS()
            End Get
        End Property
        Public Function CreateAttribute(name As String) As IAttribute Implements IDocument.CreateAttribute
            Throw NS()
        End Function
        Public Function CreateElement(tagName As String) As IElement Implements IDocument.CreateElement
            Throw NS()
        End Function
        Public Function GetElement(x As Integer, y As Integer) As IElement Implements IDocument.GetElement
            Throw NS()
        End Function
        Public Sub Write(text As String) Implements IDocument.Write
            Throw NS()
        End Sub
    End Class

    ' An element of a page: its attributes (a textarea's or select's value under "value") and form.
    Friend Class El
        Inherits Node
        Implements IElement

        Friend ReadOnly Doc As Doc, Tag As String, Form As El, Outer As String
        Friend ReadOnly Attrs As Dictionary(Of String, String)

        Friend Sub New(doc As Doc, tag As String, form As El, outer As String, Optional attributes As String = "")
            Me.Doc = doc : Me.Tag = tag : Me.Form = form : Me.Outer = outer
            Attrs = ParseAttributes(attributes)
        End Sub

        Friend Shared Function ParseAttributes(text As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each a As Match In Regex.Matches(text, "([^\s=""'/>]+)(?:\s*=\s*(?:""([^""]*)""|'([^']*)'|([^\s>]+)))?")
                If Not d.ContainsKey(a.Groups(1).Value) Then
                    d(a.Groups(1).Value) = WebUtility.HtmlDecode(a.Groups(2).Value & a.Groups(3).Value & a.Groups(4).Value)
                End If
            Next
            Return d
        End Function

        ' type attribute, lower case; a button's default is submit, an input's text.
        Friend ReadOnly Property InputType As String
            Get
                Dim t = GetAttribute("type").Trim().ToLowerInvariant()
                If t = "" AndAlso Tag = "input" Then Return "text"
                If t = "" AndAlso Tag = "button" Then Return "submit"
                Return t
            End Get
        End Property

        ' Value as a form sends it: line ends as CRLF; a checkbox without value sends "on".
        Friend ReadOnly Property FormValue As String
            Get
                If Not Attrs.ContainsKey("value") Then Return If(InputType = "checkbox" OrElse InputType = "radio", "on", If(Tag = "input" AndAlso InputType = "submit", "Submit", ""))
                Return Regex.Replace(Attrs("value"), "\r\n|\r|\n", vbCrLf)
            End Get
        End Property

        Public Function GetAttribute(name As String) As String Implements IElement.GetAttribute
            Dim v As String = Nothing
            Return If(Attrs.TryGetValue(name, v), v, "")
        End Function
        Public Sub SetAttribute(name As String, value As String) Implements IElement.SetAttribute
            Attrs(name) = If(value, "")
            If name = "value" Then Doc.Browser.ShowText(Doc)
        End Sub
        Public Function HasAttribute(name As String) As Boolean Implements IElement.HasAttribute
            Return Attrs.ContainsKey(name)
        End Function
        Public Overrides Property Value As String
            Get
                Return GetAttribute("value")
            End Get
            Set(v As String)
                SetAttribute("value", v)
            End Set
        End Property
        Public ReadOnly Property TagName As String Implements IElement.TagName
            Get
                Return Tag.ToUpperInvariant()
            End Get
        End Property
        Public Property Disabled As Boolean Implements IElement.Disabled
            Get
                Return Attrs.ContainsKey("disabled")
            End Get
            Set(v As Boolean)
                If v Then Attrs("disabled") = "disabled" Else Attrs.Remove("disabled")
            End Set
        End Property
        Public Property InnerText As String Implements IElement.InnerText
            Get
                ' For an input or select this returns its value attribute, while a real browser
                ' gives an input no inner text.
                Return If(Tag = "body", Outer, If(Tag = "html", Doc.Text, GetAttribute("value")))
            End Get
            Set(v As String)
                Throw NS()
            End Set
        End Property
        Public Property OuterHTML As String Implements IElement.OuterHTML
            Get
                Return Outer
            End Get
            Set(v As String)
                Throw NS()
            End Set
        End Property
        Public ReadOnly Property All As IElementCollection Implements IElement.All
            Get
                ' Only the html element and forms have members here. html gives every collected
                ' element, and a form gives the fields parsed inside it. Any other element gives
                ' an empty collection, unlike a real browser, which returns all descendants.
                Return New Coll(Doc.Elements.Where(Function(e) Tag = "html" OrElse e.Form Is Me))
            End Get
        End Property
        Public Function GetElementsByTagName(tag As String) As IElementCollection Implements IElement.GetElementsByTagName
            Return New Coll(All.Cast(Of El)().Where(Function(e) tag = "*" OrElse e.Tag = tag.ToLowerInvariant()))
        End Function
        Public Overrides ReadOnly Property Owner As IDocument
            Get
                Return Doc.ViewOf(Me)
            End Get
        End Property
        Public Overrides ReadOnly Property Type As NodeType
            Get
                Return NodeType.Element
            End Get
        End Property
        Public Overrides Function GetHashCode() As Integer Implements IElement.GetHashCode
            Return MyBase.GetHashCode()
        End Function

        ' ---- not supported (nothing calls them) ----
        Public ReadOnly Property NotSupportedSize As Integer Implements IElement.ClientWidth, IElement.ClientHeight, IElement.ScrollHeight,
                IElement.ScrollWidth, IElement.OffsetHeight, IElement.OffsetWidth, IElement.OffsetLeft, IElement.OffsetTop
            Get
                Throw NS()
            End Get
        End Property
        Public Property NotSupportedNumber As Integer Implements IElement.ScrollLeft, IElement.ScrollTop, IElement.TabIndex
            Get
                Throw NS()
            End Get
            Set(v As Integer)
                Throw NS()
            End Set
        End Property
        Public Property NotSupportedText As String Implements IElement.InnerHTML, IElement.OuterText, IElement.Style
            Get
                Throw NS()
            End Get
            Set(v As String)
                Throw NS()
            End Set
        End Property
        Public ReadOnly Property Children As IElementCollection Implements IElement.Children
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property OffsetParent As IElement Implements IElement.OffsetParent
            Get
                Throw NS()
            End Get
        End Property
        Public ReadOnly Property ContentStream As Stream Implements IElement.ContentStream
            Get
                Throw NS()
            End Get
        End Property
        Public Function AppendChild(child As IElement) As IElement Implements IElement.AppendChild
            Throw NS()
        End Function
        Public Overloads Sub NotSupported() Implements IElement.Blur, IElement.Focus
            Throw NS()
        End Sub
        Public Sub ScrollIntoView(alignWithTop As Boolean) Implements IElement.ScrollIntoView
            Throw NS()
        End Sub
    End Class

    ' Document.Forms / Images / GetElementsByTagName; WinForms enumerates it.
    Friend Class Coll
        Inherits ArrayList
        Implements IElementCollection

        Friend Sub New(items As IEnumerable(Of El))
            For Each e In items
                Add(e)
            Next
        End Sub
        Private Property ElementAt(index As Integer) As IElement Implements IElementCollection.Item
            Get
                Return DirectCast(MyBase.Item(index), IElement)
            End Get
            Set(v As IElement)
                Throw WebBrowser.NS()
            End Set
        End Property
        Private Property NodeAt(index As Integer) As INode Implements INodeList.Item
            Get
                Return DirectCast(MyBase.Item(index), INode)
            End Get
            Set(v As INode)
                Throw WebBrowser.NS()
            End Set
        End Property
        Public Overrides Function GetHashCode() As Integer Implements IElementCollection.GetHashCode, INodeList.GetHashCode
            Return MyBase.GetHashCode()
        End Function
    End Class

End Namespace
