' Stand-in for the Windows programs EIM starts: rundll32.exe (cache clearing), iexplore.exe
' (opens a page) and Explorer (opens a file). It does none of that: it appends its own name and
' arguments to programs.log in the working folder (or to the file named by STUB_PROGRAMS_LOG)
' and exits 0.
Module Program
    Function Main(ByVal Args() As String) As Integer
        Dim LogFile As String = Environment.GetEnvironmentVariable("STUB_PROGRAMS_LOG")
        If String.IsNullOrEmpty(LogFile) Then LogFile = "programs.log"
        System.IO.File.AppendAllText(LogFile, System.IO.Path.GetFileName(Environment.GetCommandLineArgs()(0)) & " " & String.Join(" ", Args) & Environment.NewLine)
        Return 0
    End Function
End Module
