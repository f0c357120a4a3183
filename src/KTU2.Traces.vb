' Turns tracing on and off for the suite installed under ProductRoot, and sets its language, from
' this form. Tracing is switched by running avp.com hidden, and the result is checked by reading
' TraceFileEnable through TracesFile. traces_on is an endless loop that re-reads that value,
' refreshes the trace labels and the scheduled turn-off, and adds reminders to logs.txt. When
' logs.txt exists, each writer waits for write_to_file to be 0, sets it to 1, writes through file
' number 1, closes and clears it, so those steps must stay in that order. Label clicks switch
' which GroupBox page is visible and bold the label of the active page.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Security.Principal

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the chosen language to Localization in environment1: "en" when RadioButton22 is
    ''' checked, otherwise the installation's Ins_Localization from settings. The two checks first
    ''' stop with NothingToDo when the stored value already matches the choice, so nothing is
    ''' written and nothing is logged.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click '====== Localisation ======
        ' Reached with RadioButton22 clear and Localization already equal to Ins_Localization,
        ' this case has nothing to change.
        If environment1.GetValue("Localization") = settings.GetValue("Ins_Localization") And RadioButton22.Checked = False Then
            MessageBox.Show(NothingToDo, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If environment1.GetValue("Localization") = "en" And RadioButton22.Checked = True Then
            MessageBox.Show(NothingToDo, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If RadioButton22.Checked = True Then
            environment1.SetValue("Localization", "en")
        Else
            environment1.SetValue("Localization", settings.GetValue("Ins_Localization"))
        End If
        ' The on-screen log entry is added before On Error Resume Next takes effect, so it appears
        ' even if the file write that follows fails.
        RichTextBox1.AppendText("***********************" & vbCr & "Localization" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & CStr(Date.Now) & vbCr & vbCr)
        ' Output creates logs.txt on first use, and later entries append. A log that cannot be
        ' written is skipped, so the flag is always cleared.
        On Error Resume Next
        If IO.File.Exists(ktu_root & "\logs.txt") Then
            ' Polls once per second and blocks the calling thread until another writer clears
            ' write_to_file.
            Do While write_to_file = 1
                Thread.Sleep(1000)
            Loop
            write_to_file = 1
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
        Else
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
        End If
        ' Write is used here with no line break, unlike the WriteLine calls the other log writers
        ' use.
        Write(1, "Localization" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & CStr(Date.Now) & vbCr & vbCr)
        FileClose(1)
        write_to_file = 0
        MessageBox.Show(SettingsChanged & vbCr & SettingsChanged2, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Turns tracing on at the level picked in ComboBox3 with "avp.com trace ON file
    ''' &lt;level&gt;". It then polls TraceFileEnable up to 101 times, 50 ms apart (about 5 s),
    ''' stepping the progress bar each time, and reports success only once the value turns on.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim command As String
        Dim polls As Short
        ' avp.com is named without a path, so it must be started from ProductRoot; every route out
        ' of the method ends at cont2, which changes back to ktu_root.
        ChDir(ProductRoot)
        Dim level As String = ComboBox3.SelectedItem
        command = "avp.com trace ON file " + level
        On Error GoTo er2
        ' Shell returns the started process ID; 0 means nothing started, and a missing avp.com
        ' raises an error that jumps to er2 (file_not_found).
        a = Shell(command, AppWinStyle.Hide)
        If a = 0 Then
            MessageBox.Show(error_traces_on, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo cont2
        End If
        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Step = 1
        ' Both size limits get the no-limit value 999999999999999999. traces_on treats anything
        ' above 99999999999 as no limit and clears Label111.
        turn_off_megabytes = 999999999999999999
        SizeToTurnOff = 999999999999999999
        Do
            traces_flag = TracesFile.GetValue("TraceFileEnable")
            ' Any nonzero TraceFileEnable counts as on and leaves the poll early for the logging
            ' at cont.
            If traces_flag Then GoTo cont
            polls = polls + 1
            Thread.Sleep(50) : ToolStripProgressBar1.PerformStep()
        Loop While polls <= 100
        ' All 101 polls read off, so tracing is reported as not started.
        polls = 0
        MessageBox.Show(error_traces_on, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
        GoTo cont2
cont:
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = False

        ' A log that cannot be written is skipped, so the flag below is always cleared.
        On Error Resume Next
        If IO.File.Exists(ktu_root & "\logs.txt") Then
            Do While write_to_file = 1
                Thread.Sleep(1000)
            Loop
            write_to_file = 1
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
        Else
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
        End If
        RichTextBox1.AppendText("***********************" & vbCr & logs_on & " " & level & " " & logs_on2 & vbCr & CStr(Date.Now) & vbCr & vbCr)
        WriteLine(1, logs_on & " " & level & " " & logs_on2 & vbCr & CStr(Date.Now) & vbCr & vbCr)
        FileClose(1)
        write_to_file = 0
        MessageBox.Show(logs_on & " " & level & " " & logs_on2, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Label58 shows the enabled text in red right away, without waiting for the next traces_on
        ' cycle.
        Label58.Text = TraceFileEnable1 : Label58.ForeColor = Color.Red
        GoTo cont2
er2:
        MessageBox.Show(file_not_found, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
cont2:
        ChDir(ktu_root)
    End Sub

    Private Sub Label104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label104.Click
        On Error GoTo report_not_running
        ' generation selects the settings page to open. 8 opens nothing, 7 opens SelfDefence and 6
        ' opens Service. Any other value, or an error creating the COM object, falls through to
        ' the prompt.
        If generation = 8 Then : Exit Sub : End If
        If generation = 7 Then
            Dim AvpController As Object
            ' The controller is bound late, so a missing COM class or a failing DoCommand raises
            ' an error at run time, and that error also lands on the report_not_running prompt.
            AvpController = CreateObject("AVPGUI.Controller")
            AvpController.DoCommand("configure:SelfDefence")
            Exit Sub
        End If
        If generation = 6 Then
            Dim AvpController As Object
            AvpController = CreateObject("AVPGUI.Controller")
            AvpController.DoCommand("configure:Service")
            Exit Sub
        End If
report_not_running:
        Dim answer As Short
        answer = MessageBox.Show(AntivirusNotRunning1 & vbCr & AntivirusNotRunning2, ktu, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
        ' Answering Yes starts avp.exe hidden.
        If answer = DialogResult.Yes Then
            Shell(ProductRoot & "\avp.exe", AppWinStyle.Hide)
        End If
    End Sub

    ''' <summary>
    ''' Never returns on its own. Every 2.5 s, while Show_traces_MSG is 1, it reads TraceFileEnable.
    ''' When tracing is on it shows the level, the size or date turn-off and the warnings, then
    ''' sleeps another 2.5 s, so such a cycle takes about 5 s, and 11 s on a blink cycle. When
    ''' tracing is off it resets the labels and disables the turn-off controls.
    ''' </summary>
    Private Sub traces_on()
        Dim alert_pass, balloon_pass, log_pass, balloon_interval As Short
        ' The pass counters and balloon_interval are locals, so they start again only when
        ' traces_on is entered again. The first balloon waits 100 on-cycles.
        balloon_interval = 100
        While True
            Thread.Sleep(2500)
            ' With Show_traces_MSG not 1 the loop only sleeps, and the labels keep whatever they
            ' last showed.
            If Show_traces_MSG = 1 Then
                traces_flag = TracesFile.GetValue("TraceFileEnable")
                If traces_flag = 1 Then
                    ComboBox4.Enabled = True : ComboBox5.Enabled = True
                    ' Button18 is shown at 60x38 only while tracing is on; the off branch shrinks
                    ' it to 0x0 so it cannot be clicked.
                    Button18.Size = New Size(60, 38)
                    alert_pass = alert_pass + 1
                    ' True only when alert_pass is a multiple of 12, so the sound and blink run on
                    ' every 12th cycle while tracing is on. Each blink adds 6 s of sleep to that cycle.
                    If alert_pass / 12 - Int(alert_pass / 12) = 0 Then
                        alert_pass = 0
                        If side_panel_open = 0 Then
                            ' Sound plays only outside the tray and only with use_sound = 1. The
                            ' blink runs only when side_panel_open = 0.
                            If tray = 0 Then
                                If use_sound = 1 Then My.Computer.Audio.Play(ktu_root & "\skin\sound\pf_err.wav")
                            End If
                            For blink As Short = 1 To 3
                                PictureBox2.Size = New Size(40, 40)
                                Thread.Sleep(1000)
                                PictureBox2.Size = New Size(35, 35)
                                Thread.Sleep(1000)
                            Next
                        End If
                    End If
                    ' The level is re-read each cycle, so a level changed outside this form shows
                    ' within one cycle.
                    trace_level = TracesFile.GetValue("TraceFileMaxLevel")
                    Label58.Text = TraceFileEnable1
                    Label59.Text = TraceFileEnable3 + " " + trace_level

                    Label58.ForeColor = Color.Red
                    Label59.ForeColor = Color.Red

                    ' A SizeToTurnOff of 0 leaves Label111 alone. The no-limit value clears it. A
                    ' value such as 100 shows "<TurnOffIfSizeMoreThat> 100 MB".
                    If SizeToTurnOff <> 0 Then
                        If SizeToTurnOff > 99999999999 Then
                            Label111.Text = ""
                        Else
                            Dim size_text As String = SizeToTurnOff
                            Label111.Text = TurnOffIfSizeMoreThat + " " + size_text + " MB"
                            ' Keeps turn_off_megabytes in step with the size limit shown.
                            turn_off_megabytes = SizeToTurnOff
                        End If
                    End If

                    ' Only the years are compared. A turn-off date in the current year shows that
                    ' date with TracesWillBeOff1, and any other year counts as no scheduled
                    ' turn-off and brings the red labels and reminders. For example, a date that
                    ' falls in next year is treated as unscheduled until the year changes.
                    Dim turn_off_year, this_year As Short
                    turn_off_year = DateToTurnOff.Year
                    this_year = Date.Now.Year

                    If turn_off_year - this_year = 0 Then
                        Label111.Text = DateToTurnOff
                        Label109.Text = TracesWillBeOff1
                    Else
                        Label109.Text = TraceFileEnable1
                        Label109.ForeColor = Color.Red
                        Label111.ForeColor = Color.Red

                        ' In the tray, reminders are balloons with a log entry. Otherwise only a
                        ' log entry is written, on every 30th on-cycle.
                        If tray = 1 Then
                            balloon_pass = balloon_pass + 1
                            ' The tray balloon fires every balloon_interval cycles, and
                            ' balloon_interval grows by 3 after each balloon up to 1000, so warnings
                            ' thin out. At about 5 s per cycle the first comes after about 500 s and
                            ' the next after 103 cycles.
                            If balloon_pass / balloon_interval - Int(balloon_pass / balloon_interval) = 0 Then
                                balloon_pass = 0
                                balloon_interval = balloon_interval + 3
                                If balloon_interval > 1000 Then balloon_interval = 1000
                                If IO.File.Exists(ktu_root & "\logs.txt") Then
                                    Do While write_to_file = 1
                                        Thread.Sleep(1000)
                                    Loop
                                    write_to_file = 1
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                                Else
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                                End If
                                ' The balloon is given a 1000 ms timeout and carries the same two
                                ' lines that go to the log.
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TraceFileEnable1 + vbCr + TraceFileEnable4, ToolTipIcon.Warning)
                                WriteLine(1, TraceFileEnable1 & vbCr & TraceFileEnable4 & vbCr & CStr(Date.Now) & vbCr & vbCr)
                                RichTextBox1.AppendText("***********************" & vbCr & TraceFileEnable1 & vbCr & TraceFileEnable4 & vbCr & CStr(Date.Now) & vbCr & vbCr)
                                FileClose(1)
                                write_to_file = 0
                            End If
                        Else
                            log_pass = log_pass + 1
                            ' Every 30th on-cycle, about 150 s at 5 s per cycle, a reminder goes
                            ' to logs.txt and the on-screen log.
                            If log_pass / 30 - Int(log_pass / 30) = 0 Then
                                log_pass = 0
                                If IO.File.Exists(ktu_root & "\logs.txt") Then
                                    Do While write_to_file = 1
                                        Thread.Sleep(1000)
                                    Loop
                                    write_to_file = 1
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                                Else
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                                End If
                                WriteLine(1, TraceFileEnable1 & vbCr & TraceFileEnable4 & vbCr & CStr(Date.Now) & vbCr & vbCr)
                                RichTextBox1.AppendText("***********************" & vbCr & TraceFileEnable1 & vbCr & TraceFileEnable4 & vbCr & CStr(Date.Now) & vbCr & vbCr)
                                FileClose(1)
                                write_to_file = 0
                            End If
                        End If
                    End If
                    Label58.Visible = True
                    Label59.Visible = True
                    PictureBox2.Visible = True
                    ' This second sleep makes an on-cycle twice as long as an off-cycle.
                    Thread.Sleep(2500)
                Else
                    ' The off branch does not reset alert_pass, balloon_pass or log_pass, so
                    ' counting continues where it stopped when tracing comes back on.
                    Label58.Text = TraceFileEnable2 : Label58.ForeColor = Color.Black
                    Label59.Text = ""
                    Label109.Text = TraceFileEnable2 : Label109.ForeColor = Color.Black
                    Label111.Text = ""
                    ComboBox4.Enabled = False : ComboBox5.Enabled = False
                    Button18.Size = New Size(0, 0)
                End If
            End If
        End While
    End Sub

    Private Sub Label108_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label108.MouseHover
        dmp_files_tooltip()
    End Sub

    ''' <summary>
    ''' Both labels open the TraceRoot folder through the shell, because Process.Start is given a
    ''' folder path.
    ''' </summary>
    Private Sub Label108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label107.Click, Label108.Click
        Process.Start(TraceRoot)
    End Sub

    Private Sub Label107_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label107.MouseHover
        dmp_files_tooltip()
    End Sub

    ''' <summary>
    ''' Builds the tooltip from the heading dmp_files, then the first array_size2 entries of
    ''' file_names2 (indexes 0 to array_size2 - 1), each ended by a carriage return. With
    ''' array_size2 = 0 only the heading shows. The title and icon are set on ToolTip1 itself, so
    ''' they apply to every control that uses it.
    ''' </summary>
    Public Sub dmp_files_tooltip()
        Dim tooltip_text As String = dmp_files
        Dim i As Short
        For i = 1 To array_size2
            tooltip_text = tooltip_text + file_names2(i - 1) + Chr(13)
        Next
        ToolTip1.SetToolTip(Label108, tooltip_text)
        ToolTip1.SetToolTip(Label107, tooltip_text)

        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info

    End Sub
    Private Sub Label106_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label106.MouseHover
        log_files_tooltip()
    End Sub

    Private Sub Label60_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label60.MouseHover
        log_files_tooltip()
    End Sub

    ''' <summary>
    ''' Gives Label106 and Label60 the fixed text log_files. Because the title and icon are shared
    ''' on ToolTip1, this and dmp_files_tooltip set the same values.
    ''' </summary>
    Public Sub log_files_tooltip()
        ToolTip1.SetToolTip(Label106, log_files)
        ToolTip1.SetToolTip(Label60, log_files)

        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
    End Sub
    Private Sub Label106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label60.Click, Label106.Click
        Process.Start(TraceRoot)
    End Sub

    ''' <summary>
    ''' Shows the turn-off page GroupBox25, puts Button17 at the shared button spot (200, 188),
    ''' bolds Label71 and sets the other listed labels to regular. It then sets the radio buttons
    ''' from the current trace state.
    ''' </summary>
    Private Sub Label71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label71.Click
        GroupBox22.Visible = False
        GroupBox23.Visible = False
        GroupBox25.Visible = True
        Button17.Location = New Point(200, 188)
        Label71.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label70.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label72.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label68.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label8.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label3.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        ' With tracing off, only RadioButton25 is usable and checked. Otherwise RadioButton20 and
        ' RadioButton19 are enabled and RadioButton20 is preselected.
        If TracesFile.GetValue("TraceFileEnable") = 0 Then
            RadioButton20.Enabled = False
            RadioButton19.Enabled = False
            RadioButton25.Checked = True
        Else
            RadioButton20.Enabled = True
            RadioButton19.Enabled = True
            RadioButton20.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs "avp.com trace off" unless RadioButton25 was chosen by hand. It opens TraceRoot for
    ''' RadioButton19 or RadioButton25, then returns the radio buttons to their off state. traces_on
    ''' uses auto_traces_turn_off = 1 to force the turn-off silently.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim command As String
        ChDir(ProductRoot)
        command = "avp.com trace off"
        On Error GoTo er3
        ' Example: with RadioButton25 checked and auto_traces_turn_off = 0, avp.com is not run and
        ' the method only opens the folder and resets the labels.
        If RadioButton25.Checked = False Or auto_traces_turn_off = 1 Then
            a = Shell(command, AppWinStyle.Hide)
            If a = 0 Then GoTo er3
            ' Waits 2 s after starting avp.com before clearing Label111 and the stored date.
            Thread.Sleep(2000)
            Label111.Text = ""
            ' Empties the DateToTurnOff value under reg_use_sound, so no turn-off date is left
            ' stored there.
            reg_use_sound.SetValue("DateToTurnOff", "")
            ' A log that cannot be written is skipped, so the flag below is always cleared.
            On Error Resume Next
            If IO.File.Exists(ktu_root & "\logs.txt") Then
                Do While write_to_file = 1
                    Thread.Sleep(1000)
                Loop
                write_to_file = 1
                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
            Else
                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
            End If
            ' The log line records the process ID returned by Shell after the time.
            WriteLine(1, TracesOff & vbCr & CStr(Date.Now) & " " & a & vbCr & vbCr)
            RichTextBox1.AppendText("***********************" & vbCr & TracesOff & vbCr & CStr(Date.Now) & " " & a & vbCr & vbCr)
            FileClose(1)
            write_to_file = 0
            ' An automatic turn-off shows no message and resets the flag, so the next click
            ' behaves as a manual one.
            If auto_traces_turn_off = 0 Then MessageBox.Show(TracesOff, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
            If auto_traces_turn_off = 1 Then auto_traces_turn_off = 0
        End If

        ' From here on, errors such as Process.Start failing on TraceRoot go to er5.
        On Error GoTo er5
        If RadioButton19.Checked = True Or RadioButton25.Checked = True Then
            Process.Start(TraceRoot)
        End If
        ' Same radio state that Label71_Click sets when TraceFileEnable is 0.
        If RadioButton25.Checked = False Then
            RadioButton20.Enabled = False
            RadioButton19.Enabled = False
            RadioButton25.Checked = True
        End If
        ' Blue here marks a turn-off made from this form. While traces_on runs with
        ' Show_traces_MSG = 1, its next off-cycle repaints the label black.
        Label58.Text = TraceFileEnable2 : Label58.ForeColor = Color.Blue

        GoTo cont2
er3:
        MessageBox.Show(file_not_found, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
        GoTo cont2
er5:
        MessageBox.Show("unknown error", ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
cont2:
        ChDir(ktu_root)
    End Sub

    ''' <summary>
    ''' Turns the ComboBox4 index into a delay and the ComboBox5 index into a size limit, then
    ''' stores both under RunIfTaskSkiped1_. 31536000 seconds and 999999999999999999 MB are the
    ''' no-limit values and are stored as empty strings. Example: index 3 gives 7200 s, so
    ''' DateToTurnOff is two hours from now.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        turn_off_time_choice = ComboBox4.SelectedIndex
        If turn_off_time_choice > 1 Then
            turn_off_megabytes = 999999999999999999
        End If
        ' Indexes -1 and 0 mean no date. Indexes 1 to 7 map to 30 min, 1 h, 2 h, 3 h, 5 h, 10 h
        ' and 24 h. A higher index keeps the previous turn_off_seconds.
        If turn_off_time_choice < 1 Then turn_off_seconds = 31536000
        If turn_off_time_choice = 1 Then turn_off_seconds = 1800
        If turn_off_time_choice = 2 Then turn_off_seconds = 60 * 60
        If turn_off_time_choice = 3 Then turn_off_seconds = 60 * 60 * 2
        If turn_off_time_choice = 4 Then turn_off_seconds = 60 * 60 * 3
        If turn_off_time_choice = 5 Then turn_off_seconds = 60 * 60 * 5
        If turn_off_time_choice = 6 Then turn_off_seconds = 60 * 60 * 10
        If turn_off_time_choice = 7 Then turn_off_seconds = 86400
        DateNow = Date.Now
        DateToTurnOff = DateNow.AddSeconds(turn_off_seconds)
        ' Only a real delay is stored. The no-date value writes an empty string and clears
        ' Label111.
        If Not turn_off_seconds = 31536000 Then
            RunIfTaskSkiped1_.SetValue("DateToTurnOff", DateToTurnOff)
        Else
            RunIfTaskSkiped1_.SetValue("DateToTurnOff", "")
            Label111.Text = ""
        End If

        turn_off_size_choice = ComboBox5.SelectedIndex
        If turn_off_size_choice > 1 Then
            turn_off_seconds = 31536000
        End If
        ' Index 0 or none selected means no size limit. Indexes 1 to 8 map to 30, 50, 100, 150,
        ' 200, 300, 500 and 1000 MB.
        If turn_off_size_choice < 1 Then turn_off_megabytes = 999999999999999999
        If turn_off_size_choice = 1 Then turn_off_megabytes = 30
        If turn_off_size_choice = 2 Then turn_off_megabytes = 50
        If turn_off_size_choice = 3 Then turn_off_megabytes = 100
        If turn_off_size_choice = 4 Then turn_off_megabytes = 150
        If turn_off_size_choice = 5 Then turn_off_megabytes = 200
        If turn_off_size_choice = 6 Then turn_off_megabytes = 300
        If turn_off_size_choice = 7 Then turn_off_megabytes = 500
        If turn_off_size_choice = 8 Then turn_off_megabytes = 1000
        ' Copied so traces_on shows the new limit on its next cycle.
        SizeToTurnOff = turn_off_megabytes

        Label109.Text = TracesWillBeOff1
        ' Label111 shows ComboBox5's item text, and is cleared just below when no size limit was
        ' chosen.
        Label111.Text = ComboBox5.SelectedItem
        If Not turn_off_megabytes = 999999999999999999 Then
            RunIfTaskSkiped1_.SetValue("SizeToTurnOff", turn_off_megabytes)
        Else
            RunIfTaskSkiped1_.SetValue("SizeToTurnOff", "")
            Label111.Text = ""
        End If
    End Sub

    Private Sub TrayToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrayToolStripMenuItem.Click
        ' closing_1 is set before Close so that code running during the close sees 1.
        closing_1 = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the trace-on page GroupBox23 with Button14 at the same spot Button17 uses, and swaps
    ''' bold between Label70 and Label71.
    ''' </summary>
    Private Sub Label70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label70.Click
        GroupBox22.Visible = False
        GroupBox25.Visible = False
        GroupBox23.Visible = True
        Button14.Location = New Point(200, 188)
        Label70.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label71.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Shows the second localization page, GroupBox20, with Button15 at the shared button spot, and
    ''' swaps bold from Label68 to Label72.
    ''' </summary>
    Private Sub Label72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label72.Click
        GroupBox19.Visible = False
        GroupBox20.Visible = True
        Button15.Location = New Point(200, 188)
        Label72.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label68.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Returns to the first localization page, GroupBox19, and swaps bold back to Label68.
    ''' </summary>
    Private Sub Label68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label68.Click
        GroupBox20.Visible = False
        GroupBox19.Visible = True
        Label68.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label72.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' English needs the suite's English files (its en folder). Without them the choice goes back to
    ''' the language of the installation.
    ''' Runs on the user's choice only (a click or the arrow keys), not when read_AV_settings checks
    ''' RadioButton22 at the start.
    ''' </summary>
    Private Sub RadioButton22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton22.Click
        If RadioButton22.Checked = True And Not Directory.Exists(ProductRoot & "\en") Then
            MessageBox.Show(LanguageSettingsSwithErrorMessage1 & vbCr & LanguageSettingsSwithErrorMessage2 & vbCr & LanguageSettingsSwithErrorMessage3 & vbCr & LanguageSettingsSwithErrorMessage4, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RadioButton21.Checked = True
        End If
    End Sub

    Private Sub Label19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label19.Click
        ' Delegates to traces_activate_menu, which Label18_Click mirrors for the localization
        ' section.
        traces_activate_menu()
    End Sub

    ''' <summary>
    ''' Shows the localization section with its first page, GroupBox19, restacking the section
    ''' labels as traces_activate_menu does.
    ''' </summary>
    Private Sub Label18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label18.Click
        GroupBox17.Visible = True
        GroupBox19.Visible = True
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox18.Visible = False
        GroupBox20.Visible = False
        GroupBox21.Visible = False
        GroupBox22.Visible = False
        GroupBox23.Visible = False
        GroupBox25.Visible = False
        GroupBox26.Visible = False
        GroupBox27.Visible = False
        GroupBox28.Visible = False
        GroupBox29.Visible = False
        GroupBox31.Visible = False
        ' k scales positions up and heading fonts down. With k = 1 the section panel sits at y
        ' 190, Label18 is 14.25 pt and the other headings are 12 pt.
        GroupBox17.Location = New System.Drawing.Point(-2, 190 * k)
        Label2.Location = New System.Drawing.Point(3, 146 * k)
        Label18.Location = New System.Drawing.Point(3, 168 * k)
        Label19.Location = New System.Drawing.Point(3, 245 * k)
        Label20.Location = New System.Drawing.Point(3, 265 * k)
        Label21.Location = New System.Drawing.Point(3, 285 * k)
        Label18.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label1.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' Resets the page labels so that the bold Label68 matches GroupBox19, the page just shown.
        Label68.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label72.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

End Class
