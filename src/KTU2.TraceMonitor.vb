' Watches a trace log folder until the form becomes 703 pixels wide. It reports the total size of
' the folder's .log files on form labels, in tray balloons and in logs.txt under ktu_root. Each
' scanning pass sleeps, may derive TraceRoot from ProductRoot, sums the file lengths and formats
' the total in Mb or Gb, then checks the date and size limits. When a limit is passed, it runs
' "avp.com trace off" from ProductRoot and, if that file exists, disarms both limits. The
' write_to_file flag is waited on, set and cleared around writes to logs.txt through file number
' 1.
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading
Imports System.ServiceProcess
Imports System.string
Imports System.security.Cryptography

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Polls the trace log folder every poll_interval milliseconds until the form is 703 pixels
    ''' wide, then returns. The size shown feeds the auto turn-off checked against DateToTurnOff
    ''' and turn_off_megabytes.
    ''' </summary>
    Sub do_work_traces_2()
        Dim balloon_pass As Single
        Dim alert_pass As Integer
        Dim log_size As Double

        Dim size_text As String
        Dim in_gb As Byte

        Dim log_names As Array
        Dim file_index As Int16

        Dim blink As Int16

        Dim res_shell As Int16
        Dim command As String

        ' Switches off the cross-thread check, so the label, combo box, picture box and form
        ' updates below do not raise an exception when this loop runs off the UI thread.
        Control.CheckForIllegalCrossThreadCalls = False

        ' With this in force, a failing statement such as Directory.GetFiles on a missing folder
        ' is skipped, and the next statement runs with whatever values the variables already hold.
        On Error Resume Next 'Продолжение выполнения со следующего оператора
        ' Starts at 2000 ms and becomes 3000 ms once a pass finds no .log files; nothing here sets
        ' it back.
        Dim poll_interval As Short = 2000

        ' The inner loop ends only when Me.Width equals 703, and the Exit Do after it then leaves
        ' this loop too, so the method returns at that point.
        Do While True
10:
            ' The width is tested before each sleep, so a form that is already 703 wide returns
            ' without polling.
            Do Until Me.Width = 703

                Thread.Sleep(poll_interval)
                ' The folder is scanned only when Show_traces_MSG is 1; otherwise a pass just
                ' sleeps.
                If Show_traces_MSG = 1 Then

                    If old_kis = 1 Then

                        ' TraceRoot becomes ProductRoot minus its last path segment. For "C:\A\B",
                        ' the reversed string "B\A\:C" has its first backslash at 2 and the length
                        ' is 6, so Mid keeps 4 characters: "C:\A". A trailing backslash removes
                        ' only itself, and with no backslash InStr returns 0 and the whole path is
                        ' kept.
                        Dim slash_pos As Short
                        Dim root_length As Short
                        Dim reversed_root As String
                        reversed_root = StrReverse(ProductRoot)
                        slash_pos = CShort(InStr(reversed_root, "\"))
                        root_length = CShort(Len(ProductRoot))
                        TraceRoot = Mid(ProductRoot, 1, root_length - slash_pos)
                    End If

                    log_names = Directory.GetFiles(TraceRoot, "*.log")
                    array_size = CShort(log_names.Length)

                    ' With no .log files, both labels are blanked and GoTo 10 re-enters the width
                    ' test, skipping the size, limit and alert steps.
                    If array_size = 0 Then
                        Label106.Text = ""
                        Label60.Text = ""
                        poll_interval = 3000
                        GoTo 10
                    End If

                    ' The array is zero-based, hence file_index - 1.
                    For file_index = 1 To array_size
                        log_size = log_size + FileLen(log_names(file_index - 1))
                    Next file_index
                    ' Converts bytes to megabytes. The Long below takes this total rounded to a
                    ' whole number by CLng, and that is the figure the size limit compares
                    ' against.
                    log_size = log_size / 1024 / 1024

                    traces_auto_turn_off_files_size = CLng(log_size)

                    ' Above 1024 Mb the total is shown in Gb: 1536 Mb gives 1.5. Values are
                    ' truncated, not rounded, so 700.456 Mb gives Int(70045.6)/100 = 700.45. in_gb
                    ' records the unit for the labels, balloon and log text.
                    If log_size > 1024 Then
                        in_gb = 1
                        log_size = log_size / 1024
                        log_size = Int(log_size * 100) / 100
                    Else
                        log_size = Int(log_size * 100) / 100
                        in_gb = 0
                    End If
                    size_text = CStr(log_size)

                    Label106.Text = TraceFilesFound1
                    If in_gb = 0 Then
                        Label60.Text = TraceFilesFound2 & " " & size_text & " Mb"
                    Else
                        Label60.Text = TraceFilesFound2 & " " & size_text & " Gb"
                    End If

                    ComboBox4.Size = New Size(181, 21)
                    ComboBox5.Size = New Size(181, 21)

                    DateNow = System.DateTime.Now
                    ' Either limit triggers the shutdown: the current time is past DateToTurnOff,
                    ' or the rounded megabyte total is above turn_off_megabytes.
                    If DateNow > DateToTurnOff Or traces_auto_turn_off_files_size > turn_off_megabytes Then

                        ' Moving the date a year ahead, and further down setting
                        ' turn_off_megabytes to a huge value, stop the same limits from firing on
                        ' the next pass.
                        DateToTurnOff = DateToTurnOff.AddYears(1)

                        command = "avp.com trace off"

                        ' Changes the current directory so the relative name "avp.com", in
                        ' File.Exists and in the Shell command, resolves inside ProductRoot. Both
                        ' branches set it back to ktu_root.
                        ChDir(ProductRoot)

                        If File.Exists("avp.com") = False Then
                            ' When avp.com is absent, only the date has been advanced; the size
                            ' limit and registry values stay as they were, and the failure goes to
                            ' the balloon, RichTextBox1 and logs.txt.
                            NotifyIcon1.ShowBalloonTip(1000, ktu, ProgramFileNotFound1 & Chr(13) & Now, ToolTipIcon.[Error])
                            If File.Exists(ktu_root & "\logs.txt") Then
                                ' Waits while write_to_file is held, then takes it, appends
                                ' through file number 1 and releases it after FileClose. A missing
                                ' logs.txt is created with OpenMode.Output.
                                While write_to_file = 1
                                    Thread.Sleep(1000)
                                End While
                                write_to_file = 1
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                            Else
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                            End If
                            RichTextBox1.AppendText("***********************" & Chr(13) & ProgramFileNotFound1 & Chr(13) & Now & Chr(13))
                            ' WriteLine from Microsoft.VisualBasic writes the string in double
                            ' quotes, so logs.txt entries are quoted while RichTextBox1 gets the
                            ' raw text.
                            WriteLine(1, ProgramFileNotFound1 & Chr(13) & Now & Chr(13))
                            FileClose(1)
                            write_to_file = 0
                            ChDir(ktu_root)
                        Else
                            ' The trace command runs only when TraceFileEnable is nonzero. Shell
                            ' starts it hidden and does not wait, and the 300 ms sleep gives it a
                            ' moment to start.
                            If TracesFile.GetValue("TraceFileEnable") <> 0 Then
                                res_shell = Shell(command, AppWinStyle.Hide, False)
                                Thread.Sleep(300)
                            End If
                            ' Blanks the stored date and size limits in the registry key held by
                            ' reg_use_sound.
                            reg_use_sound.SetValue("DateToTurnOff", "")
                            reg_use_sound.SetValue("SizeToTurnOff", "")

                            turn_off_megabytes = 999999999999999999

                            Thread.Sleep(2000) ' задержка до следующей проверки

                            Me.Opacity = 1

                            ComboBox4.Enabled = False
                            ComboBox5.Enabled = False

                            ' Shrinking Button18 to 0 by 0 hides it without changing Visible.
                            Button18.Size = New Size(0, 0)

                            ChDir(ktu_root)

                            ' Both branches write the same text to RichTextBox1 and logs.txt; only
                            ' the tray case also shows a warning balloon.
                            If tray = 1 Then
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TracesAlreadyTurnedOff & Chr(13) & Now, ToolTipIcon.Warning)
                                If File.Exists(ktu_root & "\logs.txt") Then
                                    While write_to_file = 1
                                        Thread.Sleep(1000)
                                    End While
                                    write_to_file = 1
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                                Else
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                                End If
                                RichTextBox1.AppendText("***********************" & Chr(13) & TracesAlreadyTurnedOff & Chr(13) & Now & Chr(13) & Chr(13))
                                WriteLine(1, TracesAlreadyTurnedOff & Chr(13) & Now & Chr(13) & Chr(13))
                                FileClose(1)
                                write_to_file = 0
                            Else
                                If File.Exists(ktu_root & "\logs.txt") Then
                                    While write_to_file = 1
                                        Thread.Sleep(1000)
                                    End While
                                    write_to_file = 1
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                                Else
                                    FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                                End If
                                RichTextBox1.AppendText("***********************" & Chr(13) & TracesAlreadyTurnedOff & Chr(13) & Now & Chr(13) & Chr(13))
                                WriteLine(1, TracesAlreadyTurnedOff & Chr(13) & Now & Chr(13) & Chr(13))
                                FileClose(1)
                                write_to_file = 0
                            End If
                        End If
                    End If


                    ' Reached on every scanning pass that finds files, including after a shutdown,
                    ' so the labels stay red while .log files remain.
                    Label106.ForeColor = Color.Red
                    Label60.ForeColor = Color.Red

                    ' alert_pass counts passes. alert_pass / 2 - Int(alert_pass / 2) is 0 only for
                    ' even counts, so the sound and blink run on passes 2, 4, 6 and so on.
                    alert_pass += 1
                    If alert_pass / 2 - Int(alert_pass / 2) = 0 Then
                        file_index = 0

                        If side_panel_open = 0 And tray = 0 Then
                            If use_sound = 1 Then My.Computer.Audio.Play(ktu_root & "\skin\sound\pf_err.wav")

                            ' Three cycles of 40 then 35 pixels, with one-second sleeps, hold up
                            ' this loop for about six seconds.
                            For blink = 1 To 3
                                PictureBox2.Size = New Size(40, 40)
                                Thread.Sleep(1000)

                                PictureBox2.Size = New Size(35, 35)
                                Thread.Sleep(1000)
                            Next blink
                        End If
                    End If
                    ' In tray mode, balloon_pass counts passes. At 1000, 1000/1000 - Int(1) = 0,
                    ' so the size balloon and log entry appear once per 1000 passes and the
                    ' counter restarts at 0.
                    If tray = 1 Then
                        balloon_pass += 1
                        If balloon_pass / 1000 - Int(balloon_pass / 1000) = 0 Then
                            balloon_pass = 0
                            If in_gb = 0 Then
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_text & " Mb", ToolTipIcon.Warning)
                            Else
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_text & " Gb", ToolTipIcon.Warning)
                            End If
                            If File.Exists(ktu_root & "\logs.txt") Then
                                While write_to_file = 1
                                    Thread.Sleep(1000)
                                End While
                                write_to_file = 1
                                Thread.Sleep(200)
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                            Else
                                Thread.Sleep(200)
                                While write_to_file = 1
                                    Thread.Sleep(1000)
                                End While
                                write_to_file = 1
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                            End If
                            ' The If operator picks the unit text from in_gb, so the log line
                            ' matches the balloon.
                            RichTextBox1.AppendText("***********************" & Chr(13) & TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_text & If(in_gb = 0, " Mb", " Gb") & Chr(13) & Now & Chr(13) & Chr(13))
                            WriteLine(1, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_text & If(in_gb = 0, " Mb", " Gb") & Chr(13) & Now & Chr(13) & Chr(13))
                            FileClose(1)
                            write_to_file = 0
                        End If
                    End If
                End If
            Loop
            Exit Do
        Loop
    End Sub


End Class
