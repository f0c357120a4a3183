Public Class StartTests
    <Fact>
    Public Sub Without_a_suite_the_window_shows_the_not_installed_state()
        Install("none")
        ' Started in another folder, as a shortcut may: the captions still come from the program's.
        Dim form = Start(Root)
        Assert.True(form.Visible)
        Assert.Equal(0, form.generation)
        Assert.Equal(0, form.AV_installed)
        Assert.False(form.Label1.Enabled)
        Assert.False(form.Label20.Enabled)
        Assert.True(form.Label21.Enabled)
        Assert.True(form.GroupBox28.Visible)
        Assert.Equal(Caption("AntivirusNotInstalled"), form.Label75.Text)
        Assert.Equal(Caption("MainWindowTab1"), form.Label1.Text)
        Stop_Program(form)
    End Sub
End Class
