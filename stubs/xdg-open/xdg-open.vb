' Stand-in for the desktop's opener (xdg-open), which Process.Start hands folders, files and URLs
' to under Mono. There is no desktop here: it appends what it was asked to open to the file named
' by XDG_OPEN_LOG, or to xdg-open.log beside itself.
Module xdg_open
    Sub Main(ByVal args As String())
        Dim log As String = Environment.GetEnvironmentVariable("XDG_OPEN_LOG")
        If log = "" Then log = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location), "xdg-open.log")
        File.AppendAllText(log, String.Join(" ", args) & vbLf)
    End Sub
End Module
