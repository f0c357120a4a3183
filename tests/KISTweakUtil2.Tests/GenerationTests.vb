''' <summary>
''' Runs the program once for each suite generation that install.vb lays out, and checks that the
''' pages show the values written there. Start_On holds the checks shared by all generations. Each
''' test then adds its own, such as RadioButton18 being hidden for generation 6 and checked for the
''' others.
''' </summary>
Public Class GenerationTests
    ''' <summary>
    ''' Starts on the given generation and checks what read_AV_settings read from the stand-in's
    ''' values (install.vb) into the pages.
    ''' </summary>
    Private Function Start_On(ByVal generation As String, ByVal number As Double) As KTU2
        Install(generation)
        Dim form = Start()
        ' generation is numeric, so the string "8.1" must read as 8.1.
        Assert.Equal(number, form.generation)
        Assert.Equal(Caption("DesignedFor") & " Internet Security Suite " & generation, form.Label75.Text)
        Assert.True(form.RadioButton2.Checked)
        Assert.True(form.RadioButton3.Checked)
        ' "30" matches BatterySafeLimit in the suite's settings key.
        Assert.Equal("30", form.ComboBox1.SelectedItem)
        Assert.True(form.RadioButton6.Checked)
        Assert.True(form.RadioButton15.Checked)
        Assert.True(form.RadioButton27.Checked)
        Assert.True(form.RadioButton21.Checked)
        Assert.True(form.RadioButton7.Checked)
        ' The stored value is "%DataRoot%\Report", so the result joins dataroot with a backslash
        ' even on Linux.
        Assert.Equal(Path.Combine(Root, "ProgramData", "Suite" & generation) & "\Report", form.report)
        Return form
    End Function

    <Fact>
    Public Sub Generation_6()
        Dim form = Start_On("6", 6)
        Assert.False(form.RadioButton18.Visible)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Generation_7()
        Dim form = Start_On("7", 7)
        Assert.True(form.RadioButton18.Checked)
        ' "5" is the emulvalue that install.vb writes under the file monitoring profile.
        Assert.Equal("5", form.ComboBox2.SelectedItem)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Generation_8()
        Dim form = Start_On("8", 8)
        Assert.True(form.RadioButton18.Checked)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Generation_8_1()
        Dim form = Start_On("8.1", 8.1)
        Assert.True(form.RadioButton18.Checked)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Generation_9()
        Dim form = Start_On("9", 9)
        Assert.True(form.RadioButton18.Checked)
        Assert.Equal("5", form.ComboBox2.SelectedItem)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub A_started_suite_shows_as_running()
        ' With start:=True, Install waits for the two avp processes, service and GUI, before the
        ' form starts.
        Install("9", start:=True)
        Dim form = Start()
        Wait_For(Function() form.Label17.Text = Caption("AntivirusStatus1"))
        Assert.Equal(Caption("AntivirusStatus1"), form.Label17.Text)
        Stop_Program(form)
    End Sub
End Class
