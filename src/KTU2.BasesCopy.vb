' Backs up the installed product's databases and supporting files into a copy_of_bases folder, and
' handles a group of events on the same form. copy_av_bases_ is one GoTo-driven routine. It either
' jumps straight to the copy for a planned run after an update, or asks where to copy and probes
' that the target is writable. It then merges Data, bases, the product folder, Dskm and five
' drivers into one flat folder, trims product files from it and logs the result. It shares
' form-level state with the rest of the form, such as ktu_root, manual_copy, after_update_,
' generation and q_bases, and it moves the process's working folder many times before resetting it
' to ktu_root. The other handlers switch panels and fonts, toggle help, tooltips and opacity,
' start the performance threads and save the AskPassword setting.
Imports Microsoft.Win32
Imports System.Threading
Imports System.IO

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    Sub copy_av_bases_()

        Dim old_ktu_root As String

        ' A manual copy (manual_copy = 1) always goes through the dialogs. Otherwise, an empty
        ' planned_bases_copy_folder only shows a warning balloon, a planned folder with
        ' after_update_ = 1 skips straight to start_copy, and a planned folder without that flag
        ' falls through to the dialogs.
        If manual_copy <> 1 Then
            If planed_bases_copy_folder <> "" Then
                If after_update_ = 1 Then
                    GoTo start_copy
                End If
            Else
                GoTo no_planned_folder
            End If
        End If

        ' Cleared before the generation check, so the common exit does not restore ktu_root from a
        ' value that was never saved.
        old_ktu_root = ""

        ' generation = 0 aborts the copy but still passes through the common exit at finish.
        If generation = 0 Then
            MessageBox.Show(ktu & " " & ErrorCopyBases_AV_not_found, Information, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo finish
        End If

        ' From here a failing step does not stop the routine; the steps that matter check
        ' Err.Number or File.Exists themselves, and the rest are silently skipped.
        On Error Resume Next

        Dim dialogRes As DialogResult

        Dim source_folder As String
        Dim system_root As String
        Dim in_program_folder As Short

        Dim backup_folder As String

        backup_folder = ""

        Dim res As Integer

        Dim copy_folder As String
        Dim copy_file As String
        Dim skey As RegistryKey
        Dim ktu_key As RegistryKey

        Dim suc_msg As String

        ' Saved so that finish can put ktu_root back on every path that passes through this point.
        old_ktu_root = ktu_root

        ' Yes copies under ktu_root with no picker, and in_program_folder = 1 stops that folder
        ' from being saved as the backup folder. No opens the picker.
        res = MsgBox(msg_cb, MsgBoxStyle.Question + MsgBoxStyle.YesNo, ktu)
        If res <> MsgBoxResult.Yes Then GoTo use_saved_folder

        in_program_folder = 1

        ChDir(ktu_root)

        GoTo check_existing

use_saved_folder:
        On Error Resume Next

        Dim ktu_root_key As RegistryKey
        ' If the key or its value is absent, the failing calls are skipped and saved_folder stays
        ' empty, which sends control to the picker.
        ktu_root_key = Registry.LocalMachine.OpenSubKey("SOFTWARE\KTU", True)

        Dim saved_folder As String = ktu_root_key.GetValue("copy_of_bases")
        If saved_folder = "" Then GoTo pick_folder

        backup_folder = saved_folder

        If Directory.Exists(saved_folder) Then GoTo pick_folder
        If dialogRes = DialogResult.OK Then
            Directory.CreateDirectory(saved_folder)

            If Directory.Exists(saved_folder) = False Then GoTo read_only
            backup_folder = saved_folder

        End If

pick_folder:

        FolderBrowserDialog1.Description = FolderBrowserDialog1Description
        ' The picker starts at the saved folder, or at no preset path when none was stored.
        FolderBrowserDialog1.SelectedPath = backup_folder

        Dim result_Fold As DialogResult
        result_Fold = FolderBrowserDialog1.ShowDialog()

        ' Cancel ends the copy at the common exit; any other result takes the picker's path.
        If result_Fold = DialogResult.Cancel Then
            GoTo finish
        Else
            backup_folder = FolderBrowserDialog1.SelectedPath
        End If

        ' An empty selection falls back to ktu_root, so the copy then lands in
        ' ktu_root\copy_of_bases.
        If backup_folder = "" Then
            backup_folder = ktu_root
            ChDir(backup_folder)
        Else
            ChDir(backup_folder)
        End If

        res = MsgBox(make_copy, MsgBoxStyle.Question + MsgBoxStyle.YesNo, window_title)
        ' Answering No returns to the picker so another folder can be chosen.
        If res <> MsgBoxResult.Yes Then GoTo pick_folder
check_existing:
        ' Paths here are relative to the folder set by the last ChDir, so copy_of_bases means the
        ' subfolder of the chosen folder; an existing one needs confirmation, and No goes back to
        ' the picker.
        If Directory.Exists("copy_of_bases") = False Then GoTo write_probe

        res = MsgBox(FolderExist1 & vbCr & vbCr & FolderExist2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, window_title)

        If res <> MsgBoxResult.Yes Then GoTo pick_folder
write_probe:
        On Error Resume Next
        ' Write probe: Random mode creates the file when it is absent, and a failed open is
        ' swallowed, so the File.Exists check below decides whether the folder accepts writes.
        FileOpen(2, "_temp_cp.tmp", OpenMode.Random)
        System.Threading.Thread.Sleep(2000)

        If File.Exists("_temp_cp.tmp") Then GoTo probe_done

read_only:

        ' A folder that refuses the probe loops back to the picker until a writable folder is
        ' chosen or the dialog is cancelled.
        MessageBox.Show(read_only_message, Information, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        On Error Resume Next
        GoTo pick_folder

probe_done:
        ' The probe file is closed before it is deleted, leaving nothing behind in the target
        ' folder.
        FileClose(2)
        File.Delete("_temp_cp.tmp")
start_copy:

        ' A planned folder that cannot be entered ends the copy at the common exit.
        If after_update_ = 1 Then
            On Error GoTo finish
            ChDir(planed_bases_copy_folder)
        End If

        On Error Resume Next

        ' Read once here; the drivers are later copied from system_root\system32\drivers.
        system_root = OS_patch.GetValue("SystemRoot")

        ' The progress steps below are 12, 40, 35, 10 and 7, which add up to 104.
        ToolStripProgressBar1.Visible = True

        ' copy_folder keeps the absolute target path, because the working folder changes many
        ' times before the copies finish.
        Directory.CreateDirectory("copy_of_bases")
        ChDir("copy_of_bases")

        ' For a chosen folder X, copy_folder becomes the absolute path X\copy_of_bases.
        copy_folder = CurDir()

        ' Sources are reached from DataRoot: first its Data subfolder, then, via "..", its bases
        ' subfolder.
        ChDir(DataRoot)
        ChDir("Data")

        source_folder = CurDir()
        ToolStripProgressBar1.Step = 12
        ToolStripProgressBar1.PerformStep()

        ' Data and bases are merged flat into copy_folder with overwrite on, so a later file with
        ' the same name replaces an earlier one.
        My.Computer.FileSystem.CopyDirectory(source_folder, copy_folder, True)

        ChDir("..")
        ChDir("bases")
        source_folder = CurDir()

        My.Computer.FileSystem.CopyDirectory(source_folder, copy_folder, True)
        ' A step above that failed leaves no usable copy: it is reported, and not as done.
        If Err.Number <> 0 Then GoTo copy_failed

        ToolStripProgressBar1.Step = 40
        ToolStripProgressBar1.PerformStep()

        ' q_bases, which finish stores in the delta value, is read from a file in the bases folder
        ' chosen by generation: below 8 it comes from fixed offsets in av-i386-0607g.xml,
        ' otherwise from the first field of a .stt file in stat.
        If generation < 8 Then

            FileOpen(1, "av-i386-0607g.xml", OpenMode.Input)
            ' Generation 6 keeps the single character at zero-based index 13 of the field read
            ' from byte 57. Other generations below 8 keep six characters starting at the seventh
            ' of the field read from byte 80. Input reads up to the next comma or line end.
            If generation = 6 Then
                Seek(1, 57)
                Input(1, q_bases)
                q_bases = q_bases(13)
            Else

                Seek(1, 80)
                Input(1, q_bases)
                q_bases = Mid(q_bases, 7, 6)
            End If

        Else
            ChDir("stat")
            Dim st_pos As Short
            ' Generations 8 and 9 read kdbi386.stt; any higher generation reads kdb.stt.
            If generation = 8 Or generation = 9 Then
                FileOpen(1, "kdbi386.stt", OpenMode.Input)
            Else
                FileOpen(1, "kdb.stt", OpenMode.Input)
            End If

            Input(1, q_bases)
            ' Keeps the text before the first semicolon, so 12345;x gives 12345. With no
            ' semicolon, st_pos is 0 and Mid gets a length of -1 and throws; Resume Next skips
            ' that, so q_bases keeps the whole field.
            st_pos = InStr(q_bases, ";")

            q_bases = Mid(q_bases, 1, st_pos - 1)
            ChDir("..")
        End If

        FileClose(1)

        ' Goes from bases (the stat branch has already stepped back out) up to DataRoot, then into
        ' Data and its pr_loc2 subfolder, where retr.dat is read.
        ChDir("..")
        ChDir("Data")
        ChDir(pr_loc2)

        copy_file = copy_folder & "\retr.dat"
        My.Computer.FileSystem.CopyFile("retr.dat", copy_file, True)

        System.Threading.Thread.Sleep(2000)

        ' The whole ProductRoot tree is copied into copy_folder, then ChDir(copy_folder) makes every
        ' delete and Kill below act on the copy only, never on the installed product. A file or
        ' folder that is already absent raises an error, which Resume Next skips.
        Err.Clear()
        My.Computer.FileSystem.CopyDirectory(ProductRoot, copy_folder, True)
        If Err.Number <> 0 Then GoTo copy_failed
        ToolStripProgressBar1.Step = 35
        ToolStripProgressBar1.PerformStep()

        ChDir(copy_folder)

        My.Computer.FileSystem.DeleteFile("rescuecd.zip")
        My.Computer.FileSystem.DeleteFile("opera_banner_deny.vbs")
        My.Computer.FileSystem.DeleteFile("userdump.exe")
        My.Computer.FileSystem.DeleteFile("avp.exe")
        My.Computer.FileSystem.DeleteFile("avp.com")
        My.Computer.FileSystem.DeleteFile("antispam.sfdb")
        My.Computer.FileSystem.DeleteFile("GetSystemInfo.dll")
        My.Computer.FileSystem.DeleteFile("kl.url")
        My.Computer.FileSystem.DeleteFile("msdll.txt")
        My.Computer.FileSystem.DeleteFile("updateinfo.fl")
        My.Computer.FileSystem.DeleteFile("rollbackinfo.fl")
        My.Computer.FileSystem.DeleteFile("avp_io32.dll")
        My.Computer.FileSystem.DeleteFile("avpgui.tlb")
        My.Computer.FileSystem.DeleteFile("AxKLProd60.dll")
        My.Computer.FileSystem.DeleteFile("AxKLSysInfo.dll")
        My.Computer.FileSystem.DeleteFile("CKAHCOMM.dll")
        My.Computer.FileSystem.DeleteFile("CKAHRULE.dll")
        My.Computer.FileSystem.DeleteFile("CKAHUM.dll")

        ' Kill accepts wildcards: * matches any run of characters and ? exactly one, so each
        ' pattern can remove several files in the copy at once.
        Kill("*.pem")
        Kill("msvc?80.dll")
        Kill("un*.ppl")
        Kill("*.tmp")

        My.Computer.FileSystem.DeleteFile("rar.ppl")
        My.Computer.FileSystem.DeleteFile("arj.ppl")
        My.Computer.FileSystem.DeleteFile("rescue32.exe")
        My.Computer.FileSystem.DeleteFile("cfilter3.dll")
        My.Computer.FileSystem.DeleteFile("dbghelp.dll")
        My.Computer.FileSystem.DeleteFile("Microsoft.VC80.CRT.manifest")
        My.Computer.FileSystem.DeleteFile("rterms.trn")
        My.Computer.FileSystem.DeleteFile("mfc42.dll")
        My.Computer.FileSystem.DeleteFile("prloader.dll")

        My.Computer.FileSystem.DeleteDirectory("skin", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("doc", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("Updater", FileIO.DeleteDirectoryOption.DeleteAllContents)
        ' pr_loc is a folder name held in a form field; it is removed from the copy like the fixed
        ' names around it.
        My.Computer.FileSystem.DeleteDirectory(pr_loc, FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("en", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("Cert", FileIO.DeleteDirectoryOption.DeleteAllContents)
        My.Computer.FileSystem.DeleteDirectory("THBExt", FileIO.DeleteDirectoryOption.DeleteAllContents)

        ' x64 is removed only when bit64 = 1; otherwise an x64 folder copied from ProductRoot
        ' stays in the copy.
        If bit64 = 1 Then
            My.Computer.FileSystem.DeleteDirectory("x64", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If

        ' The current folder is inside the copy at this point, so the source is reached again from
        ' the absolute DataRoot.
        ChDir(DataRoot)
        ChDir("Dskm")

        source_folder = CurDir()

        My.Computer.FileSystem.CopyDirectory(source_folder, copy_folder, True)
        ToolStripProgressBar1.Step = 10
        ToolStripProgressBar1.PerformStep()

        ' Drivers come from SystemRoot\system32\drivers and are copied one by one into copy_folder.
        ChDir(system_root & "\system32\drivers")

        copy_file = copy_folder & "\klop.sys"
        ' A driver that is missing or locked only skips its own copy; the later FileCopy calls
        ' still run.
        FileCopy("klop.sys", copy_file)

        copy_file = copy_folder & "\klin.sys"
        FileCopy("klin.sys", copy_file)

        copy_file = copy_folder & "\klif.sys"
        FileCopy("klif.sys", copy_file)

        copy_file = copy_folder & "\klick.sys"
        FileCopy("klick.sys", copy_file)

        copy_file = copy_folder & "\kl1.sys"
        FileCopy("kl1.sys", copy_file)

        On Error Resume Next

        ToolStripProgressBar1.Step = 7
        ToolStripProgressBar1.PerformStep()

        ' The success text puts copy_folder between BasesCopyDone1 and a closing pair of single
        ' quotes.
        suc_msg = BasesCopyDone1 & copy_folder & "''." & vbCr & BasesCopyDone2

        skey = Registry.LocalMachine.OpenSubKey("Software", True)

        ktu_key = skey.CreateSubKey("KTU")
        ' When in_program_folder is 0, backup_folder is stored as copy_of_bases, which
        ' use_saved_folder reads back as the picker's starting folder next time.
        If in_program_folder = 0 Then ktu_key.SetValue("copy_of_bases", backup_folder)

        ' With tray = 1 the result goes to a balloon with a timestamp; otherwise a message box is
        ' shown unless the program was started with /nomsg.
        If tray = 1 Then
            NotifyIcon1.ShowBalloonTip(1000, ktu, BasesCopyDone1 & copy_folder & "''." & vbCr & Date.Now, ToolTipIcon.Warning)
        Else
            If My.Application.CommandLineArgs.Contains("/nomsg") Then
            Else
                MessageBox.Show(suc_msg, Information, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = False

        RichTextBox1.AppendText("***********************" & vbCr &
                                BasesCopyDone1 & copy_folder & "''." & vbCr & Date.Now & vbCr & vbCr)

        ' logs.txt under ktu_root is appended to, or created in Output mode when absent; WriteLine
        ' writes the text in quotes.
        If File.Exists(ktu_root & "\logs.txt") = True Then
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
        Else
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
        End If

        WriteLine(1, BasesCopyDone1 & copy_folder & "''." & vbCr & Date.Now & vbCr & vbCr)

        FileClose(1)
        GoTo finish

copy_failed:
        ' Hides the progress bar and shows the pending error, then falls into finish, so the
        ' ktu_root, delta and flag resets still run.
        ToolStripProgressBar1.Value = 0
        ToolStripProgressBar1.Visible = False
        MessageBox.Show(Err.Description, error_, MessageBoxButtons.OK, MessageBoxIcon.Error)

finish:

        ' old_ktu_root is empty on the paths that reach finish before it is saved, and ktu_root is
        ' then left as it is.
        If old_ktu_root <> "" Then
            ktu_root = old_ktu_root
        End If

        ' Runs on every path through finish, including an abort or a cancel, and stores whatever
        ' q_bases holds at that moment.
        delta.SetValue("delta", q_bases)
        ' Leaves the working folder at ktu_root instead of inside the copy or a source folder.
        ChDir(ktu_root)

        ' A manual run clears manual_copy and sets after_update_ = 1, so a later non-manual call
        ' with a planned folder goes straight to start_copy.
        If manual_copy = 1 Then
            manual_copy = 0
            after_update_ = 1
        End If

        Exit Sub

no_planned_folder:
        ' Blocks the calling thread for 10 seconds before the warning balloon; this path returns
        ' without touching ktu_root, delta or the flags.
        Thread.Sleep(10000)
        NotifyIcon1.ShowBalloonTip(1000, ktu, distonation_not_selected & vbCr & vbCr, ToolTipIcon.Warning)
        Exit Sub
    End Sub

    Sub copy_as_bases()
    End Sub

    Private Sub LinkLabel4_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Hands the link label's own text to the shell, so that text must be something the system
        ' can open.
        Process.Start(LinkLabel4.Text)
    End Sub

    Private Sub Label38_Click(sender As Object, e As EventArgs) Handles Label38.Click
        On Error Resume Next
        Dim s As String

        ' The OS name and version are joined and lowercased, and Like with * matches vista or
        ' windows 7 anywhere in them. Those systems run control.exe /name Microsoft.System; all
        ' others fall back to rundll32 with sysdm.cpl.
        If (My.Computer.Info.OSFullName & vbNewLine & "Version " & My.Computer.Info.OSVersion).ToLower Like "*vista*" Or
            (My.Computer.Info.OSFullName & vbNewLine & "Version " & My.Computer.Info.OSVersion).ToLower Like "*windows 7*" Then

            ' Chr(34) quotes the control.exe path so that a SystemRoot containing spaces still
            ' parses as one program path.
            s = Chr(34) + OS_patch.GetValue("SystemRoot") + "\System32\control.exe " + Chr(34) +
            "/name Microsoft.System"

            Shell(s, AppWinStyle.Hide)
            Exit Sub
        End If

        s = "rundll32.exe shell32.dll,Control_RunDLL sysdm.cpl @1" & Chr(34) & ", 7"
        Shell(s, AppWinStyle.Hide)
    End Sub


    Private Sub Label40_Click(sender As System.Object, e As System.EventArgs) Handles Label40.Click
        ' Label40 and Label49 act as a pair of tabs: the clicked one turns bold and the other
        ' regular, and gsi_ records which window Button23 opens (1 here, for Parser).
        Label40.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label49.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Button23.Location = New Point(200, 188)
        GroupBox31.Visible = True
        gsi_ = 1

        Label48.Text = gsi_text
    End Sub

    Private Sub KTU2_Deactivate(sender As System.Object, e As System.EventArgs) Handles Me.Deactivate
        ' Dropping to half opacity on Deactivate is what KTU2_Activated fades back from.
        If use_animation = 1 Then
            Me.Opacity = 0.5
        End If
    End Sub

    Private Sub KTU2_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Fifty steps of 0.01, 10 ms apart, raise opacity by 0.5 over about half a second, from
        ' the 0.5 set on Deactivate back to 1.0; the loop sleeps on the UI thread, so the form
        ' does not respond until it ends.
        If use_animation = 1 Then
            Dim animation_im As Short
            For animation_im = 1 To 50
                Me.Opacity = Me.Opacity + 0.01
                Thread.Sleep(10)
            Next
        End If
    End Sub

    Private Sub Label23_Click(sender As System.Object, e As System.EventArgs) Handles Label23.Click
        ' Same bold/regular tab pairing as Label40 and Label49, here for Label23 and Label22.
        Label23.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label22.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    Private Sub Label40_MouseLeave(sender As Object, e As EventArgs) Handles Label40.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label40_MouseHover(sender As Object, e As EventArgs) Handles Label40.MouseHover
        ' Hover paints the label Aqua; the matching MouseLeave handler calls mouse_leave.
        Label40.ForeColor = Color.Aqua
    End Sub

    Private Sub Label21_MouseLeave(sender As Object, e As EventArgs) Handles Label21.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label21_MouseHover(sender As Object, e As EventArgs) Handles Label21.MouseHover
        Label21.ForeColor = Color.Aqua
    End Sub

    Private Sub Label42_Click(sender As System.Object, e As System.EventArgs) Handles Label42.Click
        ' Shows GroupBox29 and hides the twelve other panels listed, moves Button21 into place,
        ' bolds Label42 and resets the other menu labels to regular.
        Button21.Location = New Point(200, 188)
        GroupBox29.Visible = True
        GroupBox15.Visible = False
        GroupBox14.Visible = False
        GroupBox11.Visible = False
        GroupBox10.Visible = False
        GroupBox7.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox16.Visible = False

        Label42.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

        Label8.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

        ' The radio buttons mirror AskPassword in file_av2: a value of 1 checks RadioButton29 and
        ' anything else checks RadioButton28. Button21 writes the choice back.
        If file_av2.GetValue("AskPassword") = 1 Then
            RadioButton29.Checked = True
        Else
            RadioButton28.Checked = True
        End If

    End Sub

    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        My.Forms.Option_.ShowDialog()
    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        ' Acts as a toggle: with no remembered process, help.chm is started and its id kept;
        ' otherwise that process's window is closed and the id cleared.
        If File.Exists(ktu_root & "\skin\help.chm") = False Then GoTo L0

L1:
        If help_PID = 0 Then
            help = Process.Start(ktu_root & "\skin\help.chm")
            help_PID = help.Id
            Exit Sub
        End If

        ' If the process with help_PID has already exited, GetProcessById throws, and L clears the
        ' id and starts help again, so a click after help was closed reopens it.
        On Error GoTo L

        Process.GetProcessById(help_PID).CloseMainWindow()
        help_PID = 0

        Exit Sub

L:
        help_PID = 0
        GoTo L1

L0:

        MessageBox.Show(help_err1 & vbCr & help_err2, error_, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub Label42_MouseHover(sender As Object, e As EventArgs) Handles Label42.MouseHover
        Label42.ForeColor = Color.Aqua
    End Sub

    Private Sub Label42_MouseLeave(sender As Object, e As EventArgs) Handles Label42.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click

        ' RadioButton29 stores 1 and RadioButton28 stores 0, the values Label42_Click reads back.
        If RadioButton29.Checked = True Then
            file_av2.SetValue("AskPassword", 1)
        Else
            file_av2.SetValue("AskPassword", 0)
        End If

        RichTextBox1.AppendText("***********************" & vbCr &
                                "FileAV_AskPassword" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & Date.Now & vbCr & vbCr)

        MessageBox.Show(SettingsChanged & vbCr & SettingsChanged2, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' A log that cannot be written is skipped, so the flag below is always cleared.
        On Error Resume Next
        If File.Exists(ktu_root & "\logs.txt") = True Then
            ' write_to_file acts as a busy flag: the append path waits in one-second sleeps until
            ' it is 0, then holds it at 1 until the log is written.
            While write_to_file = 1
                Thread.Sleep(1000)
            End While
            write_to_file = 1

            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
        Else
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
        End If

        Write(1, "FileAV_AskPassword" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & Date.Now & vbCr & vbCr)
        FileClose(1)

        write_to_file = 0
    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        ' The button is disabled before the threads start and is not re-enabled in this handler;
        ' the eight DoWork_performance threads run concurrently while the handler returns at once
        ' without waiting for them.
        Button22.Enabled = False
        Thread.Sleep(100)

        Dim oThread As New Thread(AddressOf DoWork_performance)
        oThread.Start()

        Dim oThread_2 As New Thread(AddressOf DoWork_performance2)
        oThread_2.Start()

        Dim oThread_3 As New Thread(AddressOf DoWork_performance3)
        oThread_3.Start()

        Dim oThread_4 As New Thread(AddressOf DoWork_performance4)
        oThread_4.Start()

        Dim oThread_5 As New Thread(AddressOf DoWork_performance5)
        oThread_5.Start()

        Dim oThread_6 As New Thread(AddressOf DoWork_performance6)
        oThread_6.Start()

        Dim oThread_7 As New Thread(AddressOf DoWork_performance7)
        oThread_7.Start()

        Dim oThread_8 As New Thread(AddressOf DoWork_performance8)
        oThread_8.Start()
    End Sub

    Private Sub Label21_Click(sender As System.Object, e As System.EventArgs) Handles Label21.Click
        gsi_parser()
    End Sub

    ''' <summary>
    ''' Shows GroupBox31 and sets gsi_ to 0, the file-versions twin of Label40_Click.
    ''' </summary>
    Private Sub Label49_Click(sender As System.Object, e As System.EventArgs) Handles Label49.Click
        Label49.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label40.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Button23.Location = New Point(200, 188)
        GroupBox31.Visible = True
        gsi_ = 0

        Label48.Text = file_ver_text
    End Sub

    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        ' gsi_ is set by Label40_Click (1, Parser) and Label49_Click (0, FileVersions).
        If gsi_ = 1 Then
            Parser.Show()
        Else
            FileVersions.Show()
        End If
    End Sub

    Private Sub Label49_MouseHover(sender As Object, e As EventArgs) Handles Label49.MouseHover, Label68.MouseHover, Label70.MouseHover, Label71.MouseHover, Label72.MouseHover
        ' One handler serves five labels, so the hovered label is taken from sender instead of
        ' being named.
        CType(sender, Label).ForeColor = Color.Aqua
    End Sub

    Private Sub Label49_MouseLeave(sender As Object, e As EventArgs) Handles Label49.MouseLeave, Label68.MouseLeave, Label70.MouseLeave, Label71.MouseLeave, Label72.MouseLeave
        mouse_leave()
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        toggle_side_panel()
    End Sub

    ''' <summary>
    ''' Toggles the height between y and 665, where KTU2_Resize shows the performance test,
    ''' and turns the arrow the way toggle_side_panel turns PictureBox2's.
    ''' </summary>
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        If Me.Height = 665 Then
            Me.Height = y
        Else
            Me.Height = 665
        End If
        PictureBox3.Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
        PictureBox3.Refresh()
    End Sub

    Private Sub LinkLabel1_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel1.MouseHover
        ' All the link labels share ToolTip1, so each hover sets the text together with the title
        ' and icon again.
        ToolTip1.SetToolTip(LinkLabel1, linklabel1_tooltip)
        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub LinkLabel2_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel2.MouseHover
        ToolTip1.SetToolTip(LinkLabel2, linklabel1_av_core_tooltip)
        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    ''' <summary>
    ''' LinkLabel3 shows at most 52 characters of the report path; the tooltip shows all of it.
    ''' </summary>
    Private Sub LinkLabel3_MouseHover(sender As Object, e As EventArgs) Handles LinkLabel3.MouseHover
        ToolTip1.SetToolTip(LinkLabel3, report)
        ToolTip1.ToolTipTitle = tooltip_help
        ToolTip1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Opens the report path with whatever program the system associates with it.
        Process.Start(report)
    End Sub

    ''' <summary>
    ''' The user's choice of the custom entry ("Other folder...") shows Label46 and asks for the folder.
    ''' </summary>
    Private Sub ComboBox6_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles ComboBox6.SelectionChangeCommitted
        ' Any index other than 3 hides Label46 again.
        Label46.Visible = ComboBox6.SelectedIndex = 3
        If Label46.Visible Then Label46_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Picks the custom folder of the Security Analyzer, which Button9 stores.
    ''' </summary>
    Private Sub Label46_Click(sender As Object, e As EventArgs) Handles Label46.Click
        If FolderBrowserDialog2.ShowDialog() = DialogResult.OK Then
            Label46.Text = FolderBrowserDialog2.SelectedPath
        End If
    End Sub

End Class
