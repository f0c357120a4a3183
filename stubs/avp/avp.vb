' Stand-in for the antivirus suite's main program (avp.exe). The real suite runs as a service
' process and a GUI process, both named avp. Started with no argument, this one starts those two
' and ends; the two stay until they are killed. Mono names another managed process after its
' runtime binary, so the two run on a copy of that binary named avp, beside this file.
Module avp
    Sub Main(ByVal args As String())
        If args.Length = 0 Then
            Dim me_exe As String = Reflection.Assembly.GetEntryAssembly().Location
            Dim host As String = Path.Combine(Path.GetDirectoryName(me_exe), "avp")
            If Not File.Exists(host) Then
                File.Copy(Process.GetCurrentProcess().MainModule.FileName, host)
                Process.Start("chmod", "+x """ & host & """").WaitForExit()
            End If
            For Each part As String In {"service", "gui"}
                Process.Start(New ProcessStartInfo(host, """" & me_exe & """ " & part) With {.UseShellExecute = False})
            Next
            Return
        End If
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
