''' <summary>
''' Starts the server stand-in (stubs/server) on a free port with a fresh copy of its data, points
''' EIM at it as Sub Main would after reading Setting.txt, and gives EIM a working folder of its
''' own holding the stand-ins of the Windows programs it starts. Dispose stops the server.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Public Shared ReadOnly Top As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "eim-test-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Data As String = IO.Path.Combine(Folder, "data")
    Public ReadOnly Address As String
    Private ReadOnly Server As Process

    Public Sub New()
        Dim Programs As String = IO.Path.Combine(Top, "stubs", "programs", "bin", "Debug", "net48")
        Dim ServerBin As String = IO.Path.Combine(Top, "stubs", "server", "bin", "Debug", "net48")
        IO.Directory.CreateDirectory(Data)
        For Each FileName As String In IO.Directory.GetFiles(IO.Path.Combine(ServerBin, "data"))
            IO.File.Copy(FileName, IO.Path.Combine(Data, IO.Path.GetFileName(FileName)))
        Next
        For Each FileName As String In {"rundll32.exe", "iexplore.exe"}
            IO.File.Copy(IO.Path.Combine(Programs, FileName), IO.Path.Combine(Folder, FileName))
        Next
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("STUB_PROGRAMS_LOG", IO.Path.Combine(Folder, "programs.log"))
        If InStr(Environment.GetEnvironmentVariable("PATH"), Programs) = 0 Then Environment.SetEnvironmentVariable("PATH", Programs & ":" & Environment.GetEnvironmentVariable("PATH"))
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")

        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim Port As Integer = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        Server = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(ServerBin, "server.exe") & """ " & Port & " """ & Data & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler Server.OutputDataReceived, Sub(o, ev) Console.WriteLine("SERVER " & ev.Data)
        Server.BeginOutputReadLine()
        Dim Started As New Stopwatch : Started.Start()
        Do
            Try
                Using Client As New Net.Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit Do
            Catch ex As Net.Sockets.SocketException
                If Started.ElapsedMilliseconds > 20000 Then Throw
                Threading.Thread.Sleep(100)
            End Try
        Loop

        Address = "127.0.0.1:" & Port
        EIM.Module1.ALVIVIA_PPAD_ServerURL = Address
        EIM.Module1.EIM_SystemFolder = IO.Path.Combine(Folder, "System")
        EIM.Module1.Folder_DAT_History = IO.Path.Combine(Folder, "History")
        EIM.Module1.RandomToken = ""
        EIM.Module1.SelectedUserText = ""
        EIM.Module1.user_public = ""
    End Sub

    ''' <summary>
    ''' The lines of one of the server's data files, as it keeps them now.
    ''' </summary>
    Public Function DataLines(ByVal FileName As String) As String()
        Dim Path As String = IO.Path.Combine(Data, FileName)
        If Not IO.File.Exists(Path) Then Return New String() {}
        Return IO.File.ReadAllLines(Path)
    End Function

    ''' <summary>
    ''' Serves this server's page at Path once, from a port of its own, and then refuses: a server
    ''' lost after its form page. Returns the address for ALVIVIA_PPAD_ServerURL.
    ''' </summary>
    Public Function LostAfter(ByVal Path As String) As String
        Dim Page As Byte() = New Net.WebClient().DownloadData(EIM.Module1.HTTP_Prefix & Address & Path)
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Threading.Tasks.Task.Run(Sub()
                                     Using Client As Net.Sockets.TcpClient = Listener.AcceptTcpClient(), Stream As IO.Stream = Client.GetStream()
                                         Dim Reader As New IO.StreamReader(Stream)
                                         Do While Reader.ReadLine() <> "" : Loop
                                         Dim Head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & Page.Length & vbCrLf & vbCrLf)
                                         Stream.Write(Head, 0, Head.Length) : Stream.Write(Page, 0, Page.Length)
                                     End Using
                                     Listener.Stop()
                                 End Sub)
        Return "127.0.0.1:" & CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Server.HasExited Then Server.Kill()
        Server.WaitForExit(5000)
    End Sub
End Class
