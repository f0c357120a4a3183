' Benchmarks the machine, watches free disk space, reacts to *.exe, *.sys and *.dll files created
' in windir, and reports signature-base updates, all on one form. The benchmark has
' DoWork_performance time a long spin loop while seven sibling workers spin alongside it, joined
' through the shared perf_index counter; the resulting index then decides which text LinkLabel5
' shows. reports_ and dowork_sig_ are polling loops that wake every three seconds and run until
' the form width equals 703. new_exe points three FileSystemWatchers at windir, and their Created
' events share one handler that logs each file and, by flags, copies, locks or kills.
Imports System.Text
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.ServiceProcess
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports System.Drawing.Bitmap
Imports System.Drawing.Imaging
Imports System.Drawing.Color


Partial Public Class KTU2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Times the spin workload and turns the elapsed time into the score index, corrected for
    ''' platform and RAM, then shows it in Label45 and enables Button22 and LinkLabel5.
    ''' DoWork_performance2 through 8 must be running alongside, or the wait at the end never
    ''' finishes.
    ''' </summary>
    Public Sub DoWork_performance()

        Dim end_ As Date
        Dim start As Double
        ' Ticks are 100-nanosecond units; start is held as a Double so subtracting it from
        ' end_.Ticks gives the elapsed ticks directly.
        start = Date.Now.Ticks
        ' Eight parties lower this counter, this method once after its loop and each of the seven
        ' workers once, so it reaches 0 only when all have finished; a worker that decrements
        ' before this reset is lost.
        perf_index = 8
        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short
        t = 1
        ' Three times as many iterations as each worker runs; the results are discarded and only
        ' the time taken matters.
        Do While t <= 1500000000
            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)
        ' Polls every millisecond until the workers are done, and end_ is taken afterwards, so the
        ' measured time covers the slowest worker.
        Do While perf_index > 0
            Thread.Sleep(1)
        Loop
        end_ = Date.Now
        Dim med As Double
        med = My.Computer.Info.TotalPhysicalMemory
        ' Bytes to MiB, plus one, then to GiB: 4294967296 bytes gives (4096 + 1) / 1024 = 4.00097,
        ' which the next line truncates to 4.0.
        med = ((med / 1048576) + 1) / 1024
        med = Int(med * 100) / 100
        Dim ram_pow As Double
        ' Less memory gives a larger divisor and so a lower final index: 1.0 GiB falls in the
        ' below-1.2 band, so ram_pow is 1.1, while 4.0 GiB or more gives 0.88 and raises the
        ' score.
        If med < 0.125 Then
            ram_pow = 5
        ElseIf med < 0.25 Then
            ram_pow = 4
        ElseIf med < 0.35 Then
            ram_pow = 3
        ElseIf med < 0.45 Then
            ram_pow = 2
        ElseIf med < 0.5 Then
            ram_pow = 1.5
        ElseIf med < 0.8 Then
            ram_pow = 1.2
        ElseIf med < 1 Then
            ram_pow = 1.15
        ElseIf med < 1.2 Then
            ram_pow = 1.1
        ElseIf med < 1.5 Then
            ram_pow = 1
        ElseIf med < 2 Then
            ram_pow = 0.95
        ElseIf med < 3 Then
            ram_pow = 0.92
        ElseIf med < 4 Then
            ram_pow = 0.9
        ElseIf med >= 4 Then
            ram_pow = 0.88
        End If
        ' A fixed constant over elapsed ticks, so a faster run scores higher: a 10 s run is
        ' 100000000 ticks, giving 11.31 before adjustment.
        index = 1131326763 / (end_.Ticks - start)
        ' With vista and bit64 both 1 the score doubles; with bit64 0 it is divided by 5.9, so the
        ' 11.31 example becomes about 1.92.
        If vista = 1 And bit64 = 1 Then index = index * 2
        If bit64 = 0 Then index = index / 5.9
        ' These three message boxes show memory, divisor and the score before the RAM correction,
        ' and each blocks until dismissed.
        MsgBox(med)
        MsgBox(ram_pow)
        MsgBox(index)
        index = index / ram_pow

        ' Truncates, not rounds, to two decimals: 1.9178 becomes 1.91.
        index = Int(index * 100) / 100

        Label45.Text = index1 + " " + index.ToString + " " + index2
        Button22.Enabled = True
        LinkLabel5.Enabled = True

    End Sub

    ''' <summary>
    ''' Each of these seven workers spins 500000000 times, discards the result, then lowers
    ''' perf_index once, atomically, since the workers end at about the same time. Its count must
    ''' stay at 7 to match the starting value of 8.
    ''' </summary>
    Public Sub DoWork_performance2()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub

    ''' <summary>
    ''' Same workload as DoWork_performance2, and one of the seven decrements DoWork_performance
    ''' waits for.
    ''' </summary>
    Public Sub DoWork_performance3()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub
    Public Sub DoWork_performance4()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub
    Public Sub DoWork_performance5()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub
    Public Sub DoWork_performance6()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub
    Public Sub DoWork_performance7()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub

    Public Sub DoWork_performance8()

        Dim t, t3, t4 As Double
        Dim k, g, t1 As Short

        t = 1
        Do While t <= 500000000

            g = 3
            k = 2
            t1 = g * k
            t3 = 3.3
            t4 = 4 / 2.8
            t = t + 1
            Dim x = t3 * t4 / 1
            Dim x1 = x / t1

        Loop
        Interlocked.Decrement(perf_index)

    End Sub

    ''' <summary>
    ''' Chooses one of three texts by score band: above 1.3, from 0.55 to 1.3 inclusive, or below
    ''' 0.55, so a score of exactly 1.3 or 0.55 gets the middle text. Panel1 is hidden before each
    ''' modal ShowDialog.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked


        If index > 1.3 Then

            performance_wizzard.Label1.Text = performance_wizzard_Text
            performance_wizzard.Panel1.Visible = False
            performance_wizzard.ShowDialog()

        End If

        If index >= 0.55 And index <= 1.3 Then

            performance_wizzard.Label1.Text = performance_wizzard_Text2
            performance_wizzard.Panel1.Visible = False
            performance_wizzard.ShowDialog()

        End If

        If index < 0.55 Then

            performance_wizzard.Label1.Text = performance_wizzard_Text3
            performance_wizzard.Panel1.Visible = False
            performance_wizzard.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Polls every three seconds for low free space on the drives holding report and TraceRoot,
    ''' updating Label30 and Label35 and showing warning balloons whose spacing doubles after each
    ''' one. Generation 0 skips it, and otherwise the loop ends only when the form width is exactly
    ''' 703.
    ''' </summary>
    Public Sub reports_()
        Dim report_ticks, trace_ticks As Integer
        If generation = 0 Then Exit Sub

        Dim report_interval, trace_interval As Short
        Dim report_root, trace_root As String
        Dim freespace_report, freespace_trace As Double
        Dim report_drive, trace_drive As DriveInfo
        ' Intervals count three-second ticks: report warnings start at 5 ticks (15 s), trace
        ' warnings at 12 (36 s).
        report_interval = 5
        trace_interval = 12
        Do While Not Me.Width = 703

            ' Counters advance even while space is fine, so the first warning after space drops
            ' can come at once if a counter has already passed its interval.
            report_ticks += 1
            trace_ticks += 1

            Threading.Thread.Sleep(3000)

            ' The first three characters serve as the drive root, such as C:\ from a path
            ' beginning C:\.
            report_root = Mid(report, 1, 3)
            trace_root = Mid(TraceRoot, 1, 3)
            If generation = 6 Then
                Dim build_number As Short
                ' For generation 6 with a Build value up to 411, traces are checked on the
                ' ProductRoot drive instead, and old_kis is set to 1.
                build_number = environment1.GetValue("Build")
                If build_number <= 411 Then
                    trace_root = Mid(ProductRoot, 1, 3)
                    old_kis = 1
                End If
            End If

            report_drive = My.Computer.FileSystem.GetDriveInfo(report_root)
            ' Free bytes divided by 1024 three times gives GiB.
            freespace_report = report_drive.TotalFreeSpace / 1024 / 1024 / 1024

            trace_drive = My.Computer.FileSystem.GetDriveInfo(trace_root)
            freespace_trace = trace_drive.TotalFreeSpace / 1024 / 1024 / 1024

            ' Below 0.5 GiB free on the report drive or on the trace drive counts as low.
            If freespace_report < 0.5 Or freespace_trace < 0.5 Then

                Label30.Text = low_disk_space

                ' The label needs TraceFileEnable exactly 1, while the balloon below accepts any
                ' nonzero value.
                If TracesFile.GetValue("TraceFileEnable") = 1 Then

                    Label35.Text = low_disk_space_2

                Else

                    Label35.Text = ""

                End If

                If report_ticks >= report_interval And freespace_report < 0.5 Then
                    NotifyIcon1.ShowBalloonTip(1000, ktu, low_disk_space2 + Chr(13) + low_disk_space3, ToolTipIcon.Warning)
                    ' Back-off runs 5, 10, 20 up to 640, then 1280 is clamped to 1200 ticks, about
                    ' one hour between report warnings; the interval is not reset when space
                    ' recovers.
                    report_interval *= 2

                    If report_interval > 1200 Then
                        report_interval = 1200
                    End If

                    report_ticks = 0

                End If


                If TracesFile.GetValue("TraceFileEnable") <> 0 And freespace_trace < 0.5 Then

                    If trace_ticks >= trace_interval Then
                        NotifyIcon1.ShowBalloonTip(1000, ktu, low_disk_space2_2 + Chr(13) + low_disk_space3_2, ToolTipIcon.Warning)
                        trace_interval *= 2
                        ' Trace back-off runs 12, 24 up to 768, then 1536 is clamped to 1300
                        ' ticks, about 65 minutes.
                        If trace_interval > 1300 Then
                            trace_interval = 1300
                        End If


                        trace_ticks = 0

                    End If

                End If

            Else

                ' Both labels clear only when both drives have at least 0.5 GiB free.
                Label30.Text = ""
                Label35.Text = ""

            End If

        Loop

    End Sub

    Private Sub Label30_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label30.MouseHover

        tooltip_low_disk_space()

    End Sub

    ''' <summary>
    ''' Gives Label30 the same two lines the report balloon uses, joined by a carriage return.
    ''' </summary>
    Public Sub tooltip_low_disk_space()

        ToolTip1.SetToolTip(Label30, low_disk_space2 + Chr(13) + low_disk_space3)

        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info

    End Sub


    Private Sub Label30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label30.Click

        low_disk_space_dialog.ShowDialog()

    End Sub


    Private Sub Label35_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label35.MouseHover

        tooltip_low_disk_space2()

    End Sub

    ''' <summary>
    ''' Gives Label35 the two lines the trace balloon uses.
    ''' </summary>
    Public Sub tooltip_low_disk_space2()

        ToolTip1.SetToolTip(Label35, low_disk_space2_2 + Chr(13) + low_disk_space3_2)

        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info

    End Sub

    ''' <summary>
    ''' Kills every process whose name equals NameWithoutType in any letter case. Every same-named
    ''' process dies, not just the new file's.
    ''' </summary>
    Public Sub bad_process()

        Dim Proc() As Process
        Proc = Process.GetProcesses
        For Each pr As Process In Proc
            If pr.ProcessName.ToLower = NameWithoutType.ToLower Then
                pr.Kill()

            End If
        Next

    End Sub

    ''' <summary>
    ''' One watcher per extension, all on windir; On Error Resume Next skips errors while setting
    ''' paths instead of raising them.
    ''' </summary>
    Public Sub new_exe()
        On Error Resume Next
        FileSystemWatcher1.Filter = "*.exe"
        FileSystemWatcher1.Path = windir

        FileSystemWatcher2.Filter = "*.sys"
        FileSystemWatcher2.Path = windir

        FileSystemWatcher3.Filter = "*.dll"
        FileSystemWatcher3.Path = windir


    End Sub

    ''' <summary>
    ''' Rebuilds the created file's name, then either only scans it for odd characters
    ''' (only_suspect) or, by block_threats and terminate, copies and locks the file and kills
    ''' same-named processes, and logs it to RichTextBox1, logs.txt and a balloon. Nothing happens
    ''' unless check_security is 1.
    ''' </summary>
    Private Sub FileSystemWatcher1_Created(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Created, FileSystemWatcher2.Created, FileSystemWatcher3.Created
        If check_security <> 1 Then Exit Sub
        On Error Resume Next
        Dim ascii_code, re_condition As Short
        Dim ProcessChars, detected As String
        ' Static, so the event count persists between calls and decides when the balloon appears.
        Static signal_x As Short
        Dim fileNum As Short
        Dim detect As Byte
        Dim write_detected_name As Byte
        FullName = windir + "\" + e.Name
        ShortName = FullName.ToString
        ShortName = StrReverse(ShortName)
        Dim ival As Short
        ival = InStr(ShortName, "\")
        Dim i_Len, i_Next As Short
        i_Len = Len(ShortName)
        ShortName = StrReverse(ShortName)
        ' Reversing finds the last backslash: C:\Windows\a.exe has length 16 and its reversed text
        ' has the first backslash at 6, so Mid starts at 16 - 6 + 2 = 12 and yields a.exe.
        ShortName = Mid(ShortName, i_Len - ival + 2, 100)
        i_Len = Len(ShortName)
        ' Dropping four characters removes the dot and three-letter extension that all three
        ' filters share, so a.exe gives a; bad_process reads this shared field.
        NameWithoutType = Mid(ShortName, 1, i_Len - 4)

        ' In this mode nothing is copied, locked, killed or written to logs.txt; the method
        ' returns after the character scan.
        If only_suspect <> 0 Then
            detected = ""

            For i_Next = 1 To Len(NameWithoutType)
                ProcessChars = Mid(NameWithoutType, i_Next, 1)

                ascii_code = Asc(ProcessChars)


                ' The flag turns on at the first character coded below 123, and only later
                ' characters above 128 count: a name aé is flagged, but éa is not, since é comes
                ' before any low character.
                If ascii_code < 123 Then re_condition = 1


                If re_condition = 1 Then
                    If ascii_code > 128 Then

                        detected = StrangeFileDetected1 + Chr(13) + StrangeFileDetected2 + Chr(13) + StrangeFileDetected3 + Chr(13) +
                        "================" + Chr(13)

                        ' detect is local and Exit For stops at the first hit, so the text is
                        ' appended once per call.
                        If detect = 0 Then RichTextBox1.AppendText("***********************" + Chr(13) + detected)
                        detect = 1

                        re_condition = 0

                        Exit For

                    End If
                End If

            Next i_Next

            re_condition = 0

            Exit Sub

        End If


        fileNum = FreeFile()


        If block_threats = 1 Then
            On Error Resume Next
            ' The copy goes into the Quar folder with an underscore appended, as a.exe_; opening
            ' with LockReadWrite then keeps other processes from opening the file while this file
            ' number stays open.
            My.Computer.FileSystem.CopyFile(FullName, ktu_root + "\Quar\" + ShortName + "_")
            FileOpen(fileNum, FullName, OpenMode.Input, OpenAccess.Default, OpenShare.LockReadWrite)

        End If
        If terminate = 1 Then


            ' Relies on NameWithoutType from the parsing above, so it must come after it.
            bad_process()


        End If

        ' Each entry gives full path, size in KiB (2048 bytes shows as 2) and the time.
        If write_detected_name = 0 Then RichTextBox1.AppendText("***********************" + Chr(13) + FullName.ToString + " " + (FileLen(FullName) / 1024).ToString + Chr(13) + (Date.Now).ToString + Chr(13) + Chr(13))
        write_detected_name = 1

        If IO.File.Exists(ktu_root + "\logs.txt") Then

            ' write_to_file is a shared flag: wait in one-second steps while another writer holds
            ' it, then take it. Only the append path waits; creating a new log does not.
            Do Until write_to_file <> 1
                Threading.Thread.Sleep(1000)
            Loop

            fileNum = FreeFile()
            write_to_file = 1
            FileOpen(fileNum, ktu_root + "\logs.txt", OpenMode.Append)

        Else
            fileNum = FreeFile()
            FileOpen(fileNum, ktu_root + "\logs.txt", OpenMode.Output)

        End If

        ' WriteLine puts quotes around the string it writes.
        WriteLine(fileNum, FullName.ToString + " " + (FileLen(FullName) / 1024).ToString + Chr(13) + (Date.Now).ToString + Chr(13) + Chr(13))
        FileClose(fileNum)

        write_to_file = 0

        ' The balloon appears only when the counter is 0 or exactly 100, and other events are
        ' counted silently; the first event shows one, the next 99 do not, the 101st shows, the
        ' 102nd wraps the counter to 0, and the 103rd shows again.
        If signal_x / 100 = 1 Or signal_x = 0 Then
            NotifyIcon1.ShowBalloonTip(10000, ktu, detected2 + " " + FullName.ToString + " " + (FileLen(FullName) / 1024).ToString + Chr(13) + Chr(13) + Date.Now, ToolTipIcon.Error)
            signal_x = signal_x + 1
        Else
            signal_x += 1
            If signal_x > 100 Then signal_x = 0
        End If

    End Sub


    Private Sub FileSystemWatcher1_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs) Handles FileSystemWatcher1.Changed, FileSystemWatcher2.Changed, FileSystemWatcher3.Changed

    End Sub


    ''' <summary>
    ''' Show is modeless, so this form stays usable while TaskKill is open.
    ''' </summary>
    Private Sub Processes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Processes.Click

        TaskKill.Show()
        TaskKill.BringToFront()

    End Sub


    Public Sub explorer_detection()


    End Sub

    Private Sub Label16_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.MouseHover

    End Sub


    ''' <summary>
    ''' The tooltip is set only for generation 8 when ProductType_ differs, in any letter case, from
    ''' the one value tested.
    ''' </summary>
    Private Sub Label52_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label52.MouseHover

        If generation = 8 And Not ProductType_.ToLower = "kav" Then

            ToolTip1.SetToolTip(Label52, UnavialableWhenKIS8_Installed1 + Chr(13) + Chr(13) + UnavialableWhenKIS8_Installed2 + Chr(13) + UnavialableWhenKIS8_Installed3)
            ToolTip1.ToolTipTitle = tooltip_help
            ToolTip1.ToolTipIcon = ToolTipIcon.Info
        End If

    End Sub

    ''' <summary>
    ''' Process.Start passes DownloadNewVer to the shell, which opens it with its default handler.
    ''' </summary>
    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Process.Start(DownloadNewVer)

    End Sub

    ''' <summary>
    ''' Every three seconds, compares the last update and rollback stamps with copies kept under the
    ''' writable registry key; on a change it reads the new signature count, reports old, new and
    ''' difference, stores the count in delta2 and may call bases_copy. Runs only for generation 8
    ''' or higher, until the form width is 703.
    ''' </summary>
    Public Sub dowork_sig_()

        If generation = 0 Then Exit Sub
        If generation < 8 Then Exit Sub

        Dim stored_count_text As String
        Dim update_marks As RegistryKey
        Dim stored_count As Long
        Dim count_text As String
        Dim rollback_marks As RegistryKey
        Dim av_sig_text1 As String
        Dim fileNum As Short
        update_marks = Registry.LocalMachine.OpenSubKey("SOFTWARE\KTU", True)
        rollback_marks = Registry.LocalMachine.OpenSubKey("SOFTWARE\KTU", True)
        Dim first_rollback, stored_rollback As Long

        Dim stat_line As String = ""
        ' This read comes before On Error Resume Next, so an error here ends the method instead of
        ' being skipped.
        first_rollback = rollback_KIS.GetValue("lastCompleted")

        On Error Resume Next

        Do Until Me.Width = 703


            Thread.Sleep(3000)

            Dim last_AV_Update, stored_update As Long
            last_AV_Update = data.GetValue("LastSuccessfulUpdate")
            stored_update = update_marks.GetValue("LastSuccessfulUpdate_last_time")
            stored_rollback = rollback_marks.GetValue("rollback")


            ' A stored 0 is seeded with the current value, so startup itself does not count as a
            ' change.
            If stored_rollback = 0 Then
                stored_rollback = first_rollback
                rollback_marks.SetValue("rollback", first_rollback)
            End If
            Dim last_rollback As Long
            last_rollback = rollback_KIS.GetValue("lastCompleted")



            If stored_update = 0 Then
                update_marks.SetValue("LastSuccessfulUpdate_last_time", last_AV_Update)

                stored_update = last_AV_Update
            End If

            ' The local stored_rollback keeps the old value, so the test below still sees this
            ' change on the same pass.
            If last_rollback <> stored_rollback Then

                rollback_marks.SetValue("rollback_last_time", last_rollback)
                rollback_done = 1
                rollback_marks.SetValue("rollback", last_rollback)
            End If

            ' Not applies after =, so the right side is a Boolean; Or with the Long difference is
            ' true when the update stamps differ or the rollback stamps differ.
            If (stored_update - last_AV_Update) Or Not (last_rollback - stored_rollback) = 0 Then
                update_marks.SetValue("LastSuccessfulUpdate_last_time", last_AV_Update)
                AV_update_done = 1
                ' delta2 holds the count recorded at the previous change.
                stored_count = update_marks.GetValue("delta2")
                stored_count_text = stored_count
                fileNum = FreeFile()

                ' Generations 8 and 9 read kdbi386.stt and later ones kdb.stt; Input takes the
                ' first field of the file.
                If generation = 8 Or generation = 9 Then
                    FileOpen(fileNum, DataRoot + "\Bases\stat\kdbi386.stt", OpenMode.Input)
                Else
                    FileOpen(fileNum, DataRoot + "\Bases\stat\kdb.stt", OpenMode.Input)
                End If
                Input(fileNum, stat_line)

                FileClose(fileNum)
                Dim pos As Short
                pos = InStr(stat_line, ";")

                ' The count is the text before the first semicolon: 123456;... against a stored
                ' 123400 gives a difference of 56.
                q_bases2 = Mid(stat_line, 1, pos - 1)
                count_text = q_bases2

                Dim count_difference As String

                count_difference = (q_bases2 - stored_count)

                av_sig_text1 = update_done + Chr(13) + Chr(13) + BasesBeforeUpdate1 + " " + stored_count_text + Chr(13) + BasesAfterUpdate1 + " " + count_text + Chr(13) + BasesDelta1 + " " + count_difference

                ' bases_copy runs only when the count changed and copy_av_signat and after_update_
                ' are both 1.
                If Not count_difference = 0 Then

                    If copy_av_signat = 1 Then
                        If after_update_ = 1 Then
                            bases_copy()
                        End If
                    End If
                End If
                update_marks.SetValue("delta2", q_bases2)

                Dim update_config As StreamReader
                Dim config_line As String


                update_config = My.Computer.FileSystem.OpenTextFileReader(DataRoot + "\Data\updcfg.xml", Encoding.Default)
                ' A line containing beta in any letter case adds the beta notes to the balloon and
                ' jumps past the normal message to close_config.
                Do Until update_config.EndOfStream

                    config_line = update_config.ReadLine

                    If config_line.ToLower Like "*beta*" Then

                        NotifyIcon1.ShowBalloonTip(1000, "", av_sig_text1 + Chr(13) + Chr(13) + BetaSource1 + Chr(13) + BetaSource2 + Chr(13), ToolTipIcon.Info)

                        RichTextBox1.AppendText("***********************" + Chr(13) + av_sig_text1 + Chr(13) + Date.Now + Chr(13) + Chr(13))

                        GoTo close_config

                    End If

                Loop

                If rollback_done = 1 Then
                    NotifyIcon1.ShowBalloonTip(1000, "", av_sig_text1, ToolTipIcon.Info)
                    RichTextBox1.AppendText("***********************" + Chr(13) + av_sig_text1 + Chr(13) + Date.Now + Chr(13) + Chr(13))

                Else
                    NotifyIcon1.ShowBalloonTip(1000, "", av_sig_text1, ToolTipIcon.Info)

                    RichTextBox1.AppendText("***********************" + Chr(13) + av_sig_text1 + Chr(13) + Date.Now + Chr(13) + Chr(13))

                End If
close_config:
                ' Reached from both the beta jump and the normal path, so the reader is closed
                ' either way.
                update_config.Close()

            Else
                ' No change this pass, so the shared flag is cleared.
                AV_update_done = 0

            End If

        Loop

    End Sub
End Class
