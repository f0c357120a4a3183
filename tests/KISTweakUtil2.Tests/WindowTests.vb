Imports Microsoft.Win32

Public Class WindowTests
    <Fact>
    Public Sub Options_are_saved_in_the_KTU_key()
        Install("9")
        Dim form = Start()
        ' This is the default Option_ instance handed out by My.Forms.
        Dim options = Global.KIS_Tweak_Util_2.My.MyProject.Forms.Option_
        Dim planned As String = Path.Combine(Root, "planned")
        options.Show()
        Pump(300)
        options.CheckBox3.Checked = True
        options.CheckBox4.Checked = True
        options.RadioButton7.Checked = True
        options.RadioButton11.Checked = True
        options.FolderBrowserDialog1.SelectedPath = planned
        ' The folder is set both in the dialog and on the main form's field, and it is expected
        ' back under planed_bases_copy_folder.
        form.planed_bases_copy_folder = planned
        Raise(options.LinkLabel1)
        ' The color preset in the dialog is the one the link click is expected to apply.
        form.ColorDialog1.Color = Color.FromArgb(255, 10, 20, 30)
        ' OnLinkClicked is protected, so it is invoked by reflection to raise LinkClicked as a
        ' click would. The link is first marked unvisited.
        options.LinkLabel2.Links(0).Visited = False
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(options.LinkLabel2, {New LinkLabelLinkClickedEventArgs(options.LinkLabel2.Links(0))})
        options.Button1.PerformClick()
        ' Mono writes a key's values to its file 3 s after a change, and the update monitor's
        ' 3-second poll must not write over them.
        Pump(7000)
        ' values.xml under MONO_REGISTRY_PATH holds Mono's on-disk copy of the KTU key, so finding
        ' check_security there shows the options reached the file.
        Assert.Contains("check_security", File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), "LocalMachine", "software", "ktu", "values.xml")))
        Dim ktu = form.reg_use_animation
        Assert.Equal(1, ktu.GetValue("check_security"))
        Assert.Equal(1, ktu.GetValue("block_threats"))
        Assert.Equal(1, ktu.GetValue("minimize_to_tray_on_startup"))
        Assert.Equal(1, ktu.GetValue("copy_av_signat"))
        Assert.Equal(planned, ktu.GetValue("planed_bases_copy_folder"))
        ' The color is stored as its ARGB integer and also becomes the main window's background.
        Assert.Equal(Color.FromArgb(255, 10, 20, 30).ToArgb(), ktu.GetValue("color"))
        Assert.Equal(Color.FromArgb(255, 10, 20, 30), form.BackColor)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Options_saved_before_are_read_at_the_start()
        Install("9")
        Dim ktu = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ktu.SetValue("check_security", 1)
        ktu.SetValue("minimize_to_tray_on_startup", 1)
        ktu.SetValue("color", Color.FromArgb(255, 10, 20, 30).ToArgb())
        Dim form = Start()
        Assert.Equal(Color.FromArgb(255, 10, 20, 30), form.BackColor)
        ' minimize_to_tray_on_startup hides the window after the start, so the test waits for that
        ' and then expects tray to be 1.
        Wait_For(Function() Not form.Visible)
        Assert.False(form.Visible)
        Assert.Equal(1, form.tray)
        Dim options = Global.KIS_Tweak_Util_2.My.MyProject.Forms.Option_
        options.Show()
        Pump(300)
        Assert.True(options.CheckBox3.Checked)
        Assert.True(options.RadioButton7.Checked)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub The_About_box_opens_loses_focus_and_closes()
        Install("9")
        Dim form = Start()
        Dim about = Global.KIS_Tweak_Util_2.My.MyProject.Forms.AboutBox1
        about.Show()
        Pump(300)
        Raise(about, "OnDeactivate")
        ' Losing focus fades the About box to 0.1 opacity, compared to two decimal places.
        Assert.Equal(0.1, about.Opacity, 2)
        about.OKButton.PerformClick()
        Pump(300)
        Assert.False(about.Visible)
        Raise(form.About)
        ' The box is taken again from My.Forms, which gives a fresh instance if the closed one was
        ' disposed. Opening it from the main form's About must fill the version and logo and leave
        ' the main window shown.
        about = Global.KIS_Tweak_Util_2.My.MyProject.Forms.AboutBox1
        Assert.StartsWith("Version ", about.LabelVersion.Text)
        Assert.NotNull(about.LogoPictureBox.Image)
        Assert.True(form.Visible)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub The_tray_hides_shows_and_exits()
        Install("9")
        Dim form = Start()
        ' Closing hides the window to the tray instead of ending the program.
        form.Close()
        Pump(300)
        Assert.False(form.Visible)
        Assert.True(form.NotifyIcon1.Visible)
        Assert.NotNull(form.NotifyIcon1.Icon)
        ' Each double click toggles the window between shown and hidden.
        Raise(form, "OnDoubleClick")
        Assert.True(form.Visible)
        Raise(form, "OnDoubleClick")
        Assert.False(form.Visible)
        ' This menu item really exits: the form is disposed and the tray icon is cleared, which is
        ' why Stop_Program is not called.
        form.TrayToolStripMenuItem.PerformClick()
        Pump(300)
        Assert.True(form.IsDisposed)
        Assert.Null(form.NotifyIcon1.Icon)
    End Sub

    <Fact>
    Public Sub The_processes_window_ends_the_chosen_process()
        Install("9")
        Dim victim = Start_Named_Process("victim")
        Dim form = Start()
        form.Processes.PerformClick()
        Dim task_kill = Global.KIS_Tweak_Util_2.My.MyProject.Forms.TaskKill
        Pump(300)
        ' Entries read as the process name, a space and the process id in parentheses.
        Dim entry As String = "victim (" & victim.Id & ")"
        task_kill.ListBox1.SelectedItem = entry
        task_kill.Button1.PerformClick()
        Assert.True(victim.WaitForExit(10000))
        Assert.StartsWith(Caption("TerminateProcessText1") & " victim", Messages.Last())
        ' Adding the entry back after the process has exited makes the second click find no such
        ' process.
        task_kill.ListBox1.Items.Add(entry)
        task_kill.ListBox1.SelectedItem = entry
        task_kill.Button1.PerformClick()
        Assert.Equal(Caption("ProcessNotFound1"), Messages.Last())
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub The_performance_test_scores_and_the_wizard_advises()
        Install("9")
        Dim form = Start()
        Raise(form.PictureBox3)
        form.Button22.PerformClick()
        Wait_For(Function() form.Label45.Text <> "", 600)
        Assert.StartsWith(Caption("Index1") & " ", form.Label45.Text)
        Dim wizard = Global.KIS_Tweak_Util_2.My.MyProject.Forms.performance_wizzard
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.LinkLabel5, {New LinkLabelLinkClickedEventArgs(form.LinkLabel5.Links(0))})
        ' The bands are: above 1.3 gives 1, from 0.55 to 1.3 gives 2, and below 0.55 gives 3. For
        ' example, an index of 1.0 selects the PerformanceWizzard captions ending in _2.
        Dim band As String = If(form.index > 1.3, "1", If(form.index >= 0.55, "2", "3"))
        Assert.Equal(Caption("PerformanceWizzard1_" & band), wizard.Label1.Text)
        wizard.Show()
        wizard.Button1.PerformClick()
        ' Button1 moves the wizard to its second text for the same band and shows Panel1.
        Assert.Equal(Caption("PerformanceWizzard2_" & band), wizard.Label2.Text)
        Assert.True(wizard.Panel1.Visible)
        Stop_Program(form)
    End Sub
End Class
