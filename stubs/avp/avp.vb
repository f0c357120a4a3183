' Stand-in for the antivirus suite's main program (avp.exe). The real suite runs as a service
' process and a GUI process, both named avp. Started with no argument, this one starts a second
' copy of itself as the GUI and then both stay until they are killed.
Module avp
    Sub Main(ByVal args As String())
        If args.Length = 0 Then
            Process.Start(Reflection.Assembly.GetEntryAssembly().Location, "gui")
        End If
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
