Imports Microsoft.Win32

Public Class TracesTests
    ' Mono caches registry values per process, so the program does not see what avp.com writes:
    ' the tests seed the suite's trace state before the start and check what avp.com leaves.
    Private Function Trace_Key() As RegistryKey
        ' The key is opened writable on each call, so a test can seed the suite's trace state
        ' before Start.
        Return Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\Trace\Default", True)
    End Function

    Private Function Trace_Root() As String
        ' Trace files are looked for under Root, and the tests drop fake logs and dumps there.
        Return Path.Combine(Root, "Trace")
    End Function

    <Fact>
    Public Sub Button14_turns_tracing_on_through_avp_com()
        Install("9")
        Dim form = Start()
        Raise(form.Label19)
        Raise(form.Label70)
        ' The level chosen in ComboBox3 must reach avp.com. The first .log is read only once at
        ' least one exists, and it must name level 500.
        form.ComboBox3.SelectedItem = "500"
        form.Button14.PerformClick()
        Wait_For(Function() Directory.GetFiles(Trace_Root(), "*.log").Length > 0)
        Assert.Contains("trace level 500", File.ReadAllText(Directory.GetFiles(Trace_Root(), "*.log")(0)))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Button17_turns_tracing_off()
        Install("9")
        ' Tracing is seeded as on, which gives Button17 something to turn off.
        Trace_Key().SetValue("TraceFileEnable", 1)
        Dim form = Start()
        Raise(form.Label19)
        Raise(form.Label71)
        form.Button17.PerformClick()
        Wait_For_Log(Caption("TracesOff"))
        ' A log that cannot be written does not stop the turn-off or its message.
        Block_Log()
        form.RadioButton20.Checked = True
        form.Button17.PerformClick()
        Assert.Equal(Caption("TracesOff"), Messages.Last())
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Button18_stores_the_time_and_size_limits()
        Install("9")
        Trace_Key().SetValue("TraceFileEnable", 1)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU").SetValue("Show_traces_MSG", "1")
        Dim form = Start()
        Wait_For(Function() form.Button18.Width > 0)
        ' The wait on Width lets layout run first. Then the child of GroupBox24 at a point 5
        ' pixels inside Button18's corner must be the button itself, so no sibling covers it.
        Assert.Same(form.Button18, form.GroupBox24.GetChildAtPoint(New Point(form.Button18.Left + 5, form.Button18.Top + 5)))
        Assert.NotEqual("", form.Button18.Text)
        ' Index 2 of ComboBox4 and index 3 of ComboBox5 are expected to store a size limit of 100
        ' and a time limit one hour ahead. The range allows a minute either way.
        form.ComboBox4.SelectedIndex = 2
        form.ComboBox5.SelectedIndex = 3
        form.Button18.PerformClick()
        Pump(300)
        Assert.Equal(100, form.RunIfTaskSkiped1_.GetValue("SizeToTurnOff"))
        Assert.InRange(CDate(form.RunIfTaskSkiped1_.GetValue("DateToTurnOff")), Date.Now.AddMinutes(59), Date.Now.AddMinutes(61))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Tracing_past_its_size_limit_is_shown_and_turned_off()
        Install("9")
        Trace_Key().SetValue("TraceFileEnable", 1)
        Trace_Key().SetValue("TraceFileMaxLevel", 500)
        Dim ktu = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ktu.SetValue("Show_traces_MSG", "1")
        ' The size limit is 1 and the time limit is a day away, so only the size of the log below
        ' can trigger the turn-off.
        ktu.SetValue("SizeToTurnOff", 1)
        ktu.SetValue("DateToTurnOff", Date.Now.AddDays(1))
        ' The upper bound 2*1024*1024-1 gives exactly 2,097,152 bytes, which Label60 must report
        ' as 2 Mb.
        File.WriteAllBytes(Path.Combine(Trace_Root(), "avp.1.log"), New Byte(2 * 1024 * 1024 - 1) {})
        Dim form = Start()
        Wait_For(Function() form.Label59.Text = Caption("TraceFileEnable3") & " 500")
        Assert.Equal(Caption("TraceFileEnable3") & " 500", form.Label59.Text)
        Assert.Equal(Caption("TraceFilesFound2") & " 2 Mb", form.Label60.Text)
        Assert.True(form.Label106.Top < form.Label60.Top)
        Wait_For_Log(Caption("TracesAlreadyTurnedOff"))
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Dump_files_are_shown_with_their_size()
        Install("9")
        ' The dump is 3 * 1024 * 1024 bytes, which Label107 must show as 3 Mb, below Label108.
        File.WriteAllBytes(Path.Combine(Trace_Root(), "avp.1.dmp"), New Byte(3 * 1024 * 1024 - 1) {})
        Dim form = Start()
        Wait_For(Function() form.Label107.Text <> "")
        Assert.Equal(Caption("AntivirusFail1"), form.Label108.Text)
        Assert.Equal(Caption("AntivirusFail2") & " 3 Mb", form.Label107.Text)
        Assert.True(form.Label108.Top < form.Label107.Top)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Without_a_stored_time_limit_tracing_stays_on()
        Install("9")
        Trace_Key().SetValue("TraceFileEnable", 1)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU").SetValue("Show_traces_MSG", "1")
        ' The log is 1024 bytes and neither SizeToTurnOff nor DateToTurnOff is stored, so twelve
        ' seconds of pumping must pass without the turn-off message.
        File.WriteAllBytes(Path.Combine(Trace_Root(), "avp.1.log"), New Byte(1023) {})
        Dim form = Start()
        Pump(12000)
        Assert.DoesNotContain(Caption("TracesAlreadyTurnedOff"), form.RichTextBox1.Text)
        Stop_Program(form)
    End Sub
End Class
