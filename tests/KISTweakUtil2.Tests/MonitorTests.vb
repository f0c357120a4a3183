Imports Microsoft.Win32

Public Class MonitorTests
    Private Sub Kill_Suite(ByVal part As String)
        ' pkill -f matches the whole command line, which reads ".../avp .../avp.exe gui" for the
        ' GUI process. With part empty, every process running avp.exe matches, including both
        ' suite processes.
        Process.Start("pkill", "-f ""avp.exe" & part & """").WaitForExit()
    End Sub

    <Fact>
    Public Sub The_running_status_follows_the_suites_processes()
        Install("9")
        Dim form = Start()
        ' Install without start leaves the suite stopped, so the first status is AntivirusStatus2.
        Wait_For(Function() form.Label17.Text = Caption("AntivirusStatus2"))
        Assert.Equal(Caption("AntivirusStatus2"), form.Label17.Text)
        ' The click on Label17 is expected to start the suite, and the next wait allows 30 seconds
        ' for that.
        Raise(form.Label17)
        Wait_For(Function() form.Label17.Text = Caption("AntivirusStatus1"), 30)
        Assert.Equal(Caption("AntivirusStatus1"), form.Label17.Text)
        ' With only the service process left, the status must turn to AntivirusStatus4.
        Kill_Suite(" gui")
        Wait_For(Function() form.Label17.Text = Caption("AntivirusStatus4"), 30)
        Assert.Equal(Caption("AntivirusStatus4"), form.Label17.Text)
        Kill_Suite("")
        Wait_For(Function() form.Label17.Text = Caption("AntivirusStatus2"), 30)
        Assert.Equal(Caption("AntivirusStatus2"), form.Label17.Text)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Self_protection_on_shows_and_locks_the_OK_buttons()
        Install("9")
        ' The value is set before Start, so self-protection is already on when the form loads.
        Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\settings", True).SetValue("EnableSelfProtection", 1)
        Dim form = Start()
        Wait_For(Function() form.Label104.Text = Caption("SelfProtectionEnabled"))
        Assert.Equal(Caption("SelfProtectionEnabled"), form.Label104.Text)
        Wait_For(Function() Not form.Button1.Enabled)
        Assert.False(form.Button1.Enabled)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Label30_opens_the_low_disk_space_dialog()
        Install("9")
        Dim form = Start()
        Raise(form.Label30)
        ' The dialog's text is two captions joined by a CR.
        Assert.Equal(Caption("LowDiskSpace2_0") & Chr(13) & Caption("LowDiskSpace3_0"), Global.KIS_Tweak_Util_2.My.MyProject.Forms.low_disk_space_dialog.Label1.Text)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub A_new_program_in_the_Windows_folder_is_quarantined_and_ended()
        Install("9")
        Dim ktu = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ktu.SetValue("check_security", 1)
        ktu.SetValue("block_threats", 1)
        ktu.SetValue("terminate_threats", 1)
        ' The quarantined copy keeps the file name with a trailing underscore. Deleting it first
        ' makes the later File.Exists prove this run.
        Dim quarantined As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Quar", "NewTool.exe_")
        File.Delete(quarantined)
        ' The NewTool process is running before its file appears, and the test expects it to end
        ' within 10 seconds.
        Dim newtool = Start_Named_Process("NewTool")
        Dim form = Start()
        ' The expected path is built with a backslash, the way the program reports it.
        Dim full_name As String = Path.Combine(Root, "Windows") & "\NewTool.exe"
        File.WriteAllText(Path.Combine(Root, "Windows", "NewTool.exe"), "a new program")
        Wait_For(Function() form.RichTextBox1.Text.Contains(full_name))
        Assert.Contains(full_name, form.RichTextBox1.Text)
        Wait_For_Log(full_name)
        Assert.True(File.Exists(quarantined))
        Assert.True(newtool.WaitForExit(10000))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub A_rollback_recorded_before_the_start_is_reported_once()
        Install("9")
        ' The suite's lastCompleted of 200 differs from the 100 stored under KTU as rollback, and
        ' the test expects exactly one report of it.
        Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\Rollback", True).SetValue("lastCompleted", 200)
        Dim ktu = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ktu.SetValue("rollback", 100)
        ktu.SetValue("LastSuccessfulUpdate_last_time", 1797292800)
        ktu.Flush()
        Dim form = Start()
        Wait_For(Function() form.RichTextBox1.Text.Contains(Caption("Update_compl1")))
        ' Seven more seconds give any repeated check time to add a second report.
        Pump(7000)
        ' Split yields one more piece than there are matches, so a single piece after Skip(1)
        ' means the caption appears exactly once.
        Assert.Single(Split(form.RichTextBox1.Text, Caption("Update_compl1")).Skip(1))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Other_security_software_is_reported_from_its_process()
        Install("9")
        Start_Named_Process("avgnt")
        ' The last driver of the list, with the last copyright of the list.
        File.Copy(GetType(MonitorTests).Assembly.Location, Path.Combine(Root, "Windows", "system32", "drivers", "cmdguard.sys"))
        Dim form = Start()
        Wait_For(Function() form.RichTextBox1.Text.Contains(Caption("Un_software_detected1")))
        Assert.Contains(Caption("Processes1") & vbCr & "avgnt", form.RichTextBox1.Text)
        Assert.Contains("\system32\drivers\cmdguard.sys", form.RichTextBox1.Text)
        ' The same count as above: Processes1 must appear only once.
        Assert.Single(Split(form.RichTextBox1.Text, Caption("Processes1")).Skip(1))
        Stop_Program(form)
    End Sub
End Class
