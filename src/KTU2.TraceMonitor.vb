Imports Microsoft.Win32
Imports System.IO
Imports System.Threading
Imports System.ServiceProcess
Imports System.string
Imports System.security.Cryptography

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Polls the trace log folder every tvalue milliseconds until the form is 703 pixels wide, then
    ''' returns. The size shown feeds the auto turn-off checked against DateToTurnOff and
    ''' turn_off_megabytes.
    ''' </summary>
    Sub do_work_traces_2()
        Dim value As Single
        Dim i As Integer
        Dim compare As Double

        Dim size_mb As String
        Dim TLen As Byte

        Dim array1 As Array
        Dim value3_2 As Int16

        Dim k As Int16

        Dim res_shell As Int16
        Dim run_this_me As String

        ' This loop sleeps between polls and sets labels, combo boxes and the tray icon directly,
        ' so the cross-thread check is turned off.
        Control.CheckForIllegalCrossThreadCalls = False

        ' A failing statement, such as a missing folder or a locked file, is skipped so the
        ' polling loop keeps running.
        On Error Resume Next 'Продолжение выполнения со следующего оператора
        Dim q As Single
        q = 2
        Dim tvalue As Short = 2000

        Do While True
10:
            Do Until Me.Width = 703

                Thread.Sleep(tvalue)
                If Show_traces_MSG = 1 Then

                    If old_kis = 1 Then

                        Dim a3 As Short
                        Dim a4 As Short
                        Dim a2 As String
                        ' Drops the last path segment of ProductRoot. For "C:\A\B" (length 6), the
                        ' reversed text "B\A\:C" has "\" at 2, so Mid takes 4 characters and gives
                        ' "C:\A". With no "\" the whole path is kept.
                        a2 = StrReverse(ProductRoot)
                        a3 = CShort(InStr(a2, "\"))
                        a4 = CShort(Len(ProductRoot))
                        TraceRoot = Mid(ProductRoot, 1, a4 - a3)
                    End If

                    ' Only *.log files directly in TraceRoot are counted; subfolders are not
                    ' searched.
                    array1 = Directory.GetFiles(TraceRoot, "*.log")
                    array_size = CShort(array1.Length)

                    ' With no logs the labels are cleared and polling slows to 3 seconds. GoTo 10
                    ' re-tests the width condition.
                    If array_size = 0 Then
                        Label106.Text = ""
                        Label60.Text = ""
                        tvalue = 3000
                        GoTo 10
                    End If

                    ' The array is zero-based, hence value3_2 - 1.
                    For value3_2 = 1 To array_size
                        compare = compare + CLng(FileLen(array1(value3_2 - 1)))
                    Next value3_2
                    compare = compare / 1024 / 1024

                    ' Whole megabytes, rounded, are what the size limit is compared against. For
                    ' example, 1,572,864 bytes is 1.5 MB and becomes 2.
                    traces_auto_turn_off_files_size = CLng(compare)

                    ' Above 1024 MB the size is shown in Gb. Both units are truncated, not
                    ' rounded, to two decimals: 1536 MB shows as 1.5 Gb and 12.349 MB as 12.34 Mb.
                    If compare > 1024 Then
                        TLen = 1
                        compare = compare / 1024
                        compare = Int(compare * 100) / 100
                    Else
                        compare = Int(compare * 100) / 100
                        TLen = 0
                    End If
                    size_mb = CStr(compare)

                    Label106.Text = TraceFilesFound1
                    If TLen = 0 Then
                        Label60.Text = TraceFilesFound2 & " " & size_mb & " Mb"
                    Else
                        Label60.Text = TraceFilesFound2 & " " & size_mb & " Gb"
                    End If

                    ComboBox4.Size = New Size(181, 21)
                    ComboBox5.Size = New Size(181, 21)

                    DateNow = System.DateTime.Now
                    If DateNow > DateToTurnOff Or traces_auto_turn_off_files_size > turn_off_megabytes Then

                        ' Moving the date a year ahead keeps the date condition from firing again
                        ' on the next poll.
                        DateToTurnOff = DateToTurnOff.AddYears(1)

                        run_this_me = "avp.com trace off"

                        ' The relative "avp.com" below is resolved against this folder. The
                        ' working directory is set back to ktu_root afterwards.
                        ChDir(ProductRoot)

                        If File.Exists("avp.com") = False Then
                            NotifyIcon1.ShowBalloonTip(1000, ktu, ProgramFileNotFound1 & Chr(13) & Now, ToolTipIcon.[Error])
                            If File.Exists(ktu_root & "\logs.txt") Then
                                ' write_to_file marks logs.txt as busy on file number 1. Output
                                ' mode creates the file when it is absent.
                                While write_to_file = 1
                                    Thread.Sleep(1000)
                                End While
                                write_to_file = 1
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
                            Else
                                FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
                            End If
                            RichTextBox1.AppendText("***********************" & Chr(13) & ProgramFileNotFound1 & Chr(13) & Now & Chr(13))
                            WriteLine(1, ProgramFileNotFound1 & Chr(13) & Now & Chr(13))
                            FileClose(1)
                            write_to_file = 0
                            ChDir(ktu_root)
                        Else
                            ' The tool is only run while the TraceFileEnable registry value is
                            ' nonzero. The window is hidden and the call does not wait for it to
                            ' finish.
                            If TracesFile.GetValue("TraceFileEnable") <> 0 Then
                                res_shell = Shell(run_this_me, AppWinStyle.Hide, False)
                                Thread.Sleep(300)
                            End If
                            reg_use_sound.SetValue("DateToTurnOff", "")
                            reg_use_sound.SetValue("SizeToTurnOff", "")

                            ' This limit is high enough that the size test cannot pass again
                            ' during this run.
                            turn_off_megabytes = 999999999999999999

                            Thread.Sleep(2000) ' задержка до следующей проверки

                            Me.Opacity = 1

                            ComboBox4.Enabled = False
                            ComboBox5.Enabled = False

                            ' A zero size hides the button.
                            Button18.Size = New Size(0, 0)

                            ChDir(ktu_root)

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


                    Label106.ForeColor = Color.Red
                    Label60.ForeColor = Color.Red

                    ' The sound and the icon pulse run on every second pass, and only outside tray
                    ' mode. The three pulses add about 6 seconds to that pass.
                    i += 1
                    If i / 2 - Int(i / 2) = 0 Then
                        value3_2 = 0

                        If big1 = 0 And tray = 0 Then
                            If use_sound = 1 Then My.Computer.Audio.Play(ktu_root & "\skin\sound\pf_err.wav")

                            For k = 1 To 3
                                PictureBox2.Size = New Size(40, 40)
                                Thread.Sleep(1000)

                                PictureBox2.Size = New Size(35, 35)
                                Thread.Sleep(1000)
                            Next k
                        End If
                    End If
                    ' In tray mode the balloon and log entry come every 1000th pass. With each
                    ' pass taking at least 2 seconds, that is at least about 33 minutes apart.
                    If tray = 1 Then
                        value += 1
                        If value / 1000 - Int(value / 1000) = 0 Then
                            value = 0
                            If TLen = 0 Then
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_mb & " Mb", ToolTipIcon.Warning)
                            Else
                                NotifyIcon1.ShowBalloonTip(1000, ktu, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_mb & " Gb", ToolTipIcon.Warning)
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
                            RichTextBox1.AppendText("***********************" & Chr(13) & TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_mb & If(TLen = 0, " Mb", " Gb") & Chr(13) & Now & Chr(13) & Chr(13))
                            WriteLine(1, TraceFilesFound1 & Chr(13) & TraceFilesFound2 & " " & size_mb & If(TLen = 0, " Mb", " Gb") & Chr(13) & Now & Chr(13) & Chr(13))
                            FileClose(1)
                            write_to_file = 0
                        End If
                    End If
                End If
            Loop
            ' Reached only once the width is 703, which ends the method.
            Exit Do
        Loop
    End Sub


End Class
