Imports Microsoft.Win32

''' <summary>
''' Each test installs a suite generation, starts the program, drives one or more pages and checks
''' the stored values through the form's own registry keys before Stop_Program.
''' </summary>
Public Class SettingsTests
    ' The values are read back through the program's own keys: Mono caches a key's values per
    ' handle of each path spelling, and the program opens some keys with a trailing backslash.

    <Fact>
    Public Sub An_OK_button_writes_logs_and_then_has_nothing_to_do()
        Install("9")
        Dim form = Start()
        ' Label3 is raised before its page's controls are set. RadioButton1 is expected to store 1
        ' under BasesOutOfDatePeriod, and the change must show in the registry, in RichTextBox1
        ' and in logs.txt.
        Raise(form.Label3)
        form.RadioButton1.Checked = True
        form.Button1.PerformClick()
        Pump(300)
        Assert.Equal(1, form.settings.GetValue("BasesOutOfDatePeriod"))
        Assert.Contains("BasesOutOfDatePeriod", form.RichTextBox1.Text)
        Assert.Contains("BasesOutOfDatePeriod", File.ReadAllText("logs.txt"))
        ' The confirmation is the two SettingsChanged captions joined by a carriage return.
        Assert.Equal(Caption("SettingsChanged1") & vbCr & Caption("SettingsChanged2"), Messages.Last())
        ' A second click with no new choice changes nothing, so the last message becomes
        ' NothingToDo1.
        form.Button1.PerformClick()
        Pump(300)
        Assert.Equal(Caption("NothingToDo1"), Messages.Last())
        ' A log that cannot be written is skipped, and the next OK button still writes.
        Block_Log()
        Raise(form.Label42)
        form.RadioButton29.Checked = True
        form.Button21.PerformClick()
        ' Two clicks are needed here. RadioButton29 stores 1 and RadioButton28 stores 0, so the
        ' final 0 proves the second write went through while the log was blocked.
        form.RadioButton28.Checked = True
        form.Button21.PerformClick()
        Assert.Equal(0, form.file_av2.GetValue("AskPassword"))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Every_OK_button_writes_the_value_its_page_shows()
        Install("9")
        Dim form = Start()
        ' Each statement raises a page's label, sets its choice and clicks its OK button, and all
        ' the checks come after a single Pump.
        Raise(form.Label5) : form.ComboBox1.SelectedItem = "50" : form.Button3.PerformClick()
        Raise(form.Label2)
        Raise(form.Label8) : form.RadioButton8.Checked = True : form.Button5.PerformClick()
        Raise(form.Label7) : form.RadioButton12.Checked = True : form.Button8.PerformClick()
        Raise(form.Label6) : form.RadioButton14.Checked = True : form.Button10.PerformClick()
        ' This page takes two radio choices and one button, which is expected to set
        ' ScanUnchangedObjects in both file_av and web_av.
        Raise(form.Label12) : form.RadioButton16.Checked = True : form.RadioButton26.Checked = True : form.Button11.PerformClick()
        Raise(form.Label13) : form.RadioButton17.Checked = True : form.Button12.PerformClick()
        ' The item text "8" is stored as the number 8 under emulvalue.
        Raise(form.Label14) : form.ComboBox2.SelectedItem = "8" : form.Button13.PerformClick()
        Raise(form.Label42) : form.RadioButton29.Checked = True : form.Button21.PerformClick()
        Pump(500)
        Assert.Equal(50, form.settings.GetValue("BatterySafeLimit"))
        Assert.Equal(1, form.Mail_Monitoring.GetValue("AskPassword"))
        Assert.Equal(1, form.web_av.GetValue("AskPassword"))
        Assert.Equal(1, form.settings.GetValue("BootSectors"))
        Assert.Equal(0, form.file_av.GetValue("ScanUnchangedObjects"))
        Assert.Equal(1, form.web_av.GetValue("ScanUnchangedObjects"))
        Assert.Equal(0, form.file_av.GetValue("EmulEnable"))
        Assert.Equal(8, form.file_av.GetValue("emulvalue"))
        Assert.Equal(1, form.file_av2.GetValue("AskPassword"))
        ' No page reported NothingToDo1, so each click found a changed value.
        Assert.DoesNotContain(Caption("NothingToDo1"), Messages)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Generation_7_offers_the_quarantine_and_full_scan_pages()
        Install("7")
        Dim form = Start()
        Raise(form.Label4) : form.RadioButton4.Checked = True : form.Button2.PerformClick()
        Raise(form.Label9) : form.RadioButton5.Checked = True : form.Button4.PerformClick()
        Pump(300)
        Assert.Equal(0, form.settings.GetValue("QuarantineStartupScan"))
        ' The full-scan time is stored as seconds since 1970 in UTC. The range accepts a value up
        ' to 60 seconds before this check, but never one after it.
        Dim now As Long = DateDiff(DateInterval.Second, #1/1/1970#, Date.UtcNow)
        Assert.InRange(CLng(form.data.GetValue("LastSuccessfulFullScan")), now - 60, now)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub The_report_folder_and_the_analyzer_folder_are_picked_and_stored()
        Install("9")
        Dim form = Start()
        ' The long folder name makes the path exceed the 52 characters that LinkLabel3 shows.
        Dim folder As String = Path.Combine(Root, "Reports of the suite stored in a folder with a long name")
        Directory.CreateDirectory(folder)
        Raise(form.Label10)
        form.FolderBrowserDialog1.SelectedPath = folder
        Answer = DialogResult.OK
        form.Button7.PerformClick()
        form.Button6.PerformClick()
        Pump(300)
        Assert.Equal(folder, form.environment1.GetValue("Report"))
        Assert.Equal(Caption("ReportStoreFolderChangeDone"), Messages.Last())
        Assert.Equal(folder.Substring(0, 52), form.LinkLabel3.Text)
        Raise(form.Label11)
        form.FolderBrowserDialog2.SelectedPath = folder
        form.ComboBox6.SelectedIndex = 3
        ' Setting SelectedIndex does not raise SelectionChangeCommitted, so the event is raised
        ' here. Index 3 is the choice expected to show Label46.
        Raise(form.ComboBox6, "OnSelectionChangeCommitted")
        Assert.True(form.Label46.Visible)
        form.Button9.PerformClick()
        Pump(300)
        Assert.Equal(folder, form.Scan_Vulnerabilities.GetValue("ScanObjects"))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub English_needs_the_suites_English_files()
        Install("9")
        Dim form = Start()
        Raise(form.Label18)
        Raise(form.Label72)
        ' With no en folder under ProductRoot the English choice is refused: RadioButton21 stays
        ' checked and the last message starts with LanguageSettingsSwithErrorMessage1.
        Raise(form.RadioButton22)
        Assert.True(form.RadioButton21.Checked)
        Assert.StartsWith(Caption("LanguageSettingsSwithErrorMessage1"), Messages.Last())
        Directory.CreateDirectory(Path.Combine(ProductRoot, "en"))
        ' Once the folder exists the same choice sticks, and Button15 stores en as Localization.
        Raise(form.RadioButton22)
        form.Button15.PerformClick()
        Pump(300)
        Assert.Equal("en", form.environment1.GetValue("Localization"))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub A_suite_in_English_starts_on_the_English_choice()
        Install("9")
        Directory.CreateDirectory(Path.Combine(ProductRoot, "en"))
        ' Localization is seeded before the start, so the window must open on RadioButton22
        ' without any message.
        Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\environment", True).SetValue("Localization", "en")
        Dim form = Start()
        Assert.True(form.RadioButton22.Checked)
        Assert.Empty(Messages)
        Stop_Program(form)
    End Sub
End Class
