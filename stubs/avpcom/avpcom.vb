' Stand-in for the antivirus suite's command-line tool (avp.com), installed beside avp.exe in the
' product folder. It knows the trace commands: "trace ON file N" turns tracing on at level N in
' the suite's Trace\Default key and starts a trace log in the trace folder; "trace off" turns it
' off. The suite's keys are found from the product folder the tool runs from.
Module avpcom
    Function Main(ByVal args As String()) As Integer
        Dim command As String = String.Join(" ", args).ToLower()
        Dim environment As RegistryKey = Nothing
        Dim suite_key As String = ""
        Dim here As String = Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly().Location)
        For Each generation_key As String In {"SOFTWARE\KasperskyLab\AVP6", "SOFTWARE\KasperskyLab\protected\AVP7", "SOFTWARE\KasperskyLab\protected\AVP8", "SOFTWARE\KasperskyLab\protected\AVP80", "SOFTWARE\KasperskyLab\protected\AVP9"}
            environment = Registry.LocalMachine.OpenSubKey(generation_key & "\environment")
            If environment IsNot Nothing AndAlso environment.GetValue("ProductRoot") = here Then
                suite_key = generation_key
                Exit For
            End If
        Next
        If suite_key = "" Then
            Console.WriteLine("The suite that owns " & here & " is not installed.")
            Return 2
        End If
        Dim trace As RegistryKey = Registry.LocalMachine.CreateSubKey(suite_key & "\Trace\Default")
        If command Like "trace on file #*" Then
            Dim level As Integer = CInt(args(args.Length - 1))
            trace.SetValue("TraceFileEnable", 1)
            trace.SetValue("TraceFileMaxLevel", level)
            Dim trace_root As String = environment.GetValue("TraceRoot")
            Directory.CreateDirectory(trace_root)
            File.AppendAllText(Path.Combine(trace_root, "avp." & Process.GetCurrentProcess().Id & ".log"), Date.Now & " trace level " & level & vbLf)
            Console.WriteLine("Tracing is on, level " & level & ".")
            Return 0
        End If
        If command = "trace off" Then
            trace.SetValue("TraceFileEnable", 0)
            Console.WriteLine("Tracing is off.")
            Return 0
        End If
        Console.WriteLine("Usage: avp.com trace ON file <level> | trace off")
        Return 1
    End Function
End Module
