Imports Microsoft.Win32

Public Class BasesTests
    ''' <summary>
    ''' What copy_av_bases_ puts in a copy: data, bases, product files less the deleted ones, Dskm
    ''' and the drivers.
    ''' </summary>
    Private Sub Assert_Copy(ByVal copy As String)
        ' Waits up to 60 seconds for kl1.sys, the last driver install.vb writes. Wait_For gives up
        ' silently, so a copy that never finishes fails on the asserts below.
        Wait_For(Function() File.Exists(Path.Combine(copy, "kl1.sys")), 60)
        For Each name As String In {"updcfg.xml", "daily.avc", "retr.dat", "avpmain.ppl", "kavbase.dskm", "klif.sys", "kl1.sys"}
            Assert.True(File.Exists(Path.Combine(copy, name)), name)
        Next
        ' install.vb does write these product files, so their absence shows that the copy leaves
        ' them out.
        For Each name As String In {"avp.exe", "avp.com", "rar.ppl", "GetSystemInfo.dll", "kl.url"}
            Assert.False(File.Exists(Path.Combine(copy, name)), name)
        Next
        Assert.False(Directory.Exists(Path.Combine(copy, "skin")))
    End Sub

    <Fact>
    Public Sub Button16_copies_the_bases_into_the_program_folder()
        Install("9")
        Dim copy As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "copy_of_bases")
        ' A copy left by an earlier run would let Assert_Copy pass even if Button16 did nothing.
        If Directory.Exists(copy) Then Directory.Delete(copy, True)
        Dim form = Start()
        Raise(form.Label20)
        Raise(form.Label22)
        form.RadioButton23.Checked = True
        form.Button16.PerformClick()
        Assert_Copy(copy)
        ' 1250 is the RecordCount that install.vb writes into av-i386-0607g.xml and into the stat
        ' file.
        Assert.Equal("1250", form.delta.GetValue("delta"))
        Wait_For_Log(Caption("BasesCopyDone1"))
        Directory.Delete(copy, True)
        ' A copy that fails on the way is reported as failed, not as done.
        Directory.Delete(Path.Combine(form.DataRoot, "bases"), True)
        Messages.Clear()
        form.Button16.PerformClick()
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith(Caption("BasesCopyDone1")))
        ' Directory.Delete throws on a missing folder, so this also requires the failed run to
        ' have left a copy folder behind.
        Directory.Delete(copy, True)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub After_an_update_the_bases_are_copied_to_the_planned_folder()
        Install("9")
        Dim planned As String = Path.Combine(Root, "planned")
        Directory.CreateDirectory(planned)
        Dim ktu = Registry.LocalMachine.CreateSubKey("SOFTWARE\KTU")
        ktu.SetValue("copy_av_signat", 1)
        ktu.SetValue("after_update", 1)
        ktu.SetValue("planed_bases_copy_folder", planned)
        ktu.SetValue("LastSuccessfulUpdate_last_time", 1797200000)
        ktu.SetValue("delta2", 1200)
        ktu.Flush()
        Dim form = Start()
        Assert_Copy(Path.Combine(planned, "copy_of_bases"))
        ' 50 is the 1250 records in the bases less the 1200 stored as delta2. The stored update
        ' time lies before the 1797292800 that install.vb writes as LastSuccessfulUpdate.
        Assert.Contains(Caption("BasesDelta1") & " 50", form.RichTextBox1.Text)
        ' A planned folder that is gone (a removed drive) ends the copy at the common exit.
        Wait_For_Log(Caption("BasesCopyDone1"))
        form.planed_bases_copy_folder = Path.Combine(Root, "removed drive")
        ChDir(Root)
        form.bases_copy()
        ' The program is expected to move the current folder from Root back to its own.
        ' BaseDirectory is trimmed of its trailing slash to match what CurDir returns.
        Wait_For(Function() CurDir() = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c))
        Assert.Equal(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c), CurDir())
        Stop_Program(form)
    End Sub
End Class
