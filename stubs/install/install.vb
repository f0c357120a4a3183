' Stand-in for an installed antivirus suite and for the Windows machine it runs on, laid out in one
' folder: the Windows values and folders that the program reads (SystemRoot, LogPixels,
' system32\drivers with the suite's drivers) and, for a chosen generation, the suite's registry keys
' and values, its product, data, bases and trace folders, avp.exe and avp.com.
' Usage: install <folder> <6|7|8|8.1|9|none> [start]
' The registry is the one MONO_REGISTRY_PATH and HOME point at, as for the program.
Public Module install
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.WriteLine("Usage: install <folder> <6|7|8|8.1|9|none> [start]")
            Return 1
        End If
        Dim product_root As String = Install_Suite(Path.GetFullPath(args(0)), args(1))
        If args.Length > 2 AndAlso args(2) = "start" AndAlso product_root <> "" Then Start_Suite(product_root)
        Return 0
    End Function

    ''' <summary>
    ''' The suite's key of each generation, as read_AV_settings probes them.
    ''' </summary>
    Function Suite_Key(ByVal generation As String) As String
        Select Case generation
            Case "6" : Return "SOFTWARE\KasperskyLab\AVP6"
            Case "8.1" : Return "SOFTWARE\KasperskyLab\protected\AVP80"
            Case Else : Return "SOFTWARE\KasperskyLab\protected\AVP" & generation
        End Select
    End Function

    Private ReadOnly written As New List(Of RegistryKey)

    ''' <summary>
    ''' Opens or creates a key of HKLM (or of the given root) and keeps it for the flush at the end.
    ''' </summary>
    Private Function Key(ByVal name As String, Optional ByVal root As RegistryKey = Nothing) As RegistryKey
        Key = If(root, Registry.LocalMachine).CreateSubKey(name)
        written.Add(Key)
    End Function

    ''' <summary>
    ''' Lays out Windows and, unless generation is "none", the suite. Returns the product folder,
    ''' or "" with no suite.
    ''' </summary>
    Public Function Install_Suite(ByVal root As String, ByVal generation As String) As String
        Dim windows As String = Path.Combine(root, "Windows")
        Dim drivers As String = Path.Combine(windows, "system32", "drivers")
        Directory.CreateDirectory(drivers)
        Key("SOFTWARE\Microsoft\Windows NT\CurrentVersion").SetValue("SystemRoot", windows)
        Key("Control Panel\Desktop", Registry.CurrentUser).SetValue("LogPixels", 96)
        If generation = "none" Then Return Flush("")

        Dim suite As String = Suite_Key(generation)
        Dim product_root As String = Path.Combine(root, "ProgramFiles", "Suite" & generation)
        Dim data_root As String = Path.Combine(root, "ProgramData", "Suite" & generation)
        Dim trace_root As String = Path.Combine(root, "Trace")
        Dim here As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)

        For Each driver As String In {"klop.sys", "klin.sys", "klif.sys", "klick.sys", "kl1.sys"}
            File.WriteAllText(Path.Combine(drivers, driver), "driver " & driver)
        Next
        For Each folder As String In {"ru", "skin", "Updater"}
            Directory.CreateDirectory(Path.Combine(product_root, folder))
        Next
        File.WriteAllText(Path.Combine(product_root, "ru", "avp.loc"), "localization")
        For Each product_file As String In {"avpmain.ppl", "scandll.ppl", "rar.ppl", "avpgui.dll", "kavbase.dll", "GetSystemInfo.dll", "kl.url"}
            File.WriteAllText(Path.Combine(product_root, product_file), "product file " & product_file)
        Next
        File.Copy(Path.Combine(here, "avp.exe"), Path.Combine(product_root, "avp.exe"), True)
        File.Copy(Path.Combine(here, "avpcom.exe"), Path.Combine(product_root, "avp.com"), True)
        Process.Start("chmod", "+x """ & Path.Combine(product_root, "avp.com") & """ """ & Path.Combine(product_root, "avp.exe") & """").WaitForExit()

        Directory.CreateDirectory(Path.Combine(data_root, "Data", "ru"))
        File.WriteAllText(Path.Combine(data_root, "Data", "updcfg.xml"), "<?xml version=""1.0""?><config><source>update</source></config>")
        File.WriteAllText(Path.Combine(data_root, "Data", "ru", "retr.dat"), "retr")
        Directory.CreateDirectory(Path.Combine(data_root, "bases", "stat"))
        File.WriteAllText(Path.Combine(data_root, "bases", "daily.avc"), "bases")
        File.WriteAllText(Path.Combine(data_root, "bases", "av-i386-0607g.xml"), "<?xml version=""1.0""?><BaseInfo RecordCount=""1250"" Date=""15122026""/>")
        File.WriteAllText(Path.Combine(data_root, "bases", "stat", If(generation = "8.1", "kdb.stt", "kdbi386.stt")), "1250;15122026")
        ' The program names this folder both bases and Bases, which Windows takes as one.
        Process.Start("ln", "-s bases """ & Path.Combine(data_root, "Bases") & """").WaitForExit()
        Directory.CreateDirectory(Path.Combine(data_root, "Dskm"))
        File.WriteAllText(Path.Combine(data_root, "Dskm", "kavbase.dskm"), "dskm")
        Directory.CreateDirectory(Path.Combine(data_root, "Report"))
        Directory.CreateDirectory(trace_root)

        Dim environment As RegistryKey = Key(suite & "\environment")
        environment.SetValue("Build", 736)
        environment.SetValue("ProductRoot", product_root)
        environment.SetValue("dataroot", data_root)
        environment.SetValue("Report", "%DataRoot%\Report")
        environment.SetValue("TraceRoot", trace_root)
        environment.SetValue("Localization", "ru")
        environment.SetValue("ProductName", "Internet Security Suite " & generation)
        environment.SetValue("ProductVersion", generation & ".0.0.736")
        environment.SetValue("ProductType", "kis")

        Dim settings As RegistryKey = Key(suite & "\settings")
        settings.SetValue("BasesOutOfDatePeriod", 7)
        settings.SetValue("QuarantineStartupScan", 1)
        settings.SetValue("BatterySafeLimit", 30)
        settings.SetValue("EnableSelfProtection", 0)
        settings.SetValue("Ins_Localization", "ru")
        Dim data As RegistryKey = Key(suite & "\data")
        data.SetValue("LastSuccessfulFullScan", 0)
        data.SetValue("LastSuccessfulUpdate", 1797292800)

        ' Each generation keeps its monitoring profiles under its own path, as read_AV_settings
        ' opens them.
        Dim file_monitoring, web_monitoring, mail_monitoring As String
        Select Case generation
            Case "6"
                file_monitoring = "profiles\File_Monitoring\settings"
                web_monitoring = "Web_Monitoring\httpscan\settings"
                mail_monitoring = "Mail_Monitoring\settings"
            Case "7"
                file_monitoring = "profiles\File_Monitoring\settings"
                web_monitoring = "profiles\Web_Monitoring\profiles\httpscan\settings"
                mail_monitoring = "profiles\Mail_Monitoring\settings"
            Case "8.1"
                file_monitoring = "profiles\File_Monitoring\settings"
                web_monitoring = "profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings"
                mail_monitoring = "profiles\Antivirus\profiles\Mail_Monitoring\settings"
            Case "9"
                file_monitoring = "profiles\profiles\Antivirus\profiles\File_Monitoring\settings"
                web_monitoring = "profiles\Antivirus\Web_Monitoring\profiles\httpscan\settings"
                mail_monitoring = "profiles\Antivirus\profiles\Mail_Monitoring\settings"
            Case Else
                file_monitoring = "profiles\Antivirus\profiles\File_Monitoring\settings"
                web_monitoring = "profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings"
                mail_monitoring = "profiles\Antivirus\profiles\Mail_Monitoring\settings"
        End Select
        Key(suite & "\" & file_monitoring).SetValue("AskPassword", 0)
        Dim file_av As RegistryKey = Key(suite & "\" & file_monitoring & "\0")
        file_av.SetValue("ScanUnchangedObjects", 1)
        file_av.SetValue("EmulEnable", 1)
        file_av.SetValue("emulvalue", 5)
        Dim web_av As RegistryKey = Key(suite & "\" & web_monitoring)
        web_av.SetValue("ScanUnchangedObjects", 0)
        web_av.SetValue("AskPassword", 0)
        Key(suite & "\" & mail_monitoring).SetValue("AskPassword", 0)
        Dim trace As RegistryKey = Key(suite & "\Trace\Default")
        trace.SetValue("TraceFileEnable", 0)
        trace.SetValue("TraceFileMaxLevel", 0)
        If generation <> "6" And generation <> "7" Then
            Key(suite & "\profiles\Rollback").SetValue("lastCompleted", 0)
        End If
        If generation = "8" Or generation = "9" Then
            Key(suite & "\profiles\Scan_Vulnerabilities\settings\def\ScanObjects\0000").SetValue("ScanObjects", "%ProgramFiles%")
        End If
        Return Flush(product_root)
    End Function

    ''' <summary>
    ''' Mono writes registry values to disk a few seconds late; other processes (avp.com, the
    ''' program) read them from there.
    ''' </summary>
    Private Function Flush(ByVal product_root As String) As String
        For Each written_key As RegistryKey In written
            written_key.Flush()
        Next
        written.Clear()
        Return product_root
    End Function

    ''' <summary>
    ''' Starts the suite's avp.exe, which runs as its two processes.
    ''' </summary>
    Public Sub Start_Suite(ByVal product_root As String)
        Process.Start(Path.Combine(product_root, "avp.exe"))
    End Sub
End Module
