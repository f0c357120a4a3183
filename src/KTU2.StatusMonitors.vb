' Background polling for the main form: one loop counts processes named avp and reports running,
' partly running or not running, another enables or disables fourteen buttons from that result and
' the EnableSelfProtection value, a third reports changes to that value and sends the window to
' the tray at start, and a fourth totals .dmp files under TraceRoot and raises alerts. kis_running
' is written by the process watcher and read by the button gate, and tray is set by dowork_sp and
' read by the dump watcher. State changes go to RichTextBox1 and logs.txt, with write_to_file used
' as a busy flag around the file. Every polling loop stops once the form's width reads 703.
Imports System.IO
Imports Microsoft.Win32

Imports System.Diagnostics
Imports System.ServiceProcess
Imports System.ServiceProcess.ServiceController
Imports System.Threading

Partial Public Class KTU2
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs change on the window's thread without waiting, since Mono's text drawing breaks when
	''' two threads draw at once. These pollers start in Load, when Mono's Invoke would still run
	''' the change on the calling thread, and a click waiting on logs.txt cannot stall them. Once
	''' the window is closed it has no handle, and nothing is posted.
	''' </summary>
	Private Sub post_to_window(ByVal change As MethodInvoker)
		If IsHandleCreated Then BeginInvoke(change)
	End Sub
	''' <summary>
	''' Every 1.5 seconds, disables the buttons while kis_running or EnableSelfProtection is 1, and
	''' enables them only when both read 0. disabled holds the last state posted, so each change is
	''' sent once; it starts at 0, so nothing is posted until a first disable.
	''' </summary>
	Public Sub avp_not_running_check()
		If AV_installed = 0 Then Exit Sub
		Dim disabled As byte
		While Me.Width <> 703
			If kis_running = 1 Or settings.GetValue("EnableSelfProtection") = 1 Then
				If disabled <> 1 Then
					post_to_window(Sub()
						Button1.Enabled = False
						Button2.Enabled = False
						Button3.Enabled = False
						Button4.Enabled = False
						Button5.Enabled = False
						Button6.Enabled = False
						Button8.Enabled = False
						Button9.Enabled = False
						Button10.Enabled = False
						Button11.Enabled = False
						Button12.Enabled = False
						Button13.Enabled = False
						Button15.Enabled = False
						Button21.Enabled = False
					End Sub)
					disabled = 1
				End If
			End If
	
			If kis_running = 0 And settings.GetValue("EnableSelfProtection") = 0 Then
				If disabled <> 0 Then
					post_to_window(Sub()
						Button1.Enabled = True
						Button2.Enabled = True
						Button3.Enabled = True
						Button4.Enabled = True
						Button5.Enabled = True
						Button6.Enabled = True
						Button8.Enabled = True
						Button9.Enabled = True
						Button10.Enabled = True
						Button11.Enabled = True
						Button12.Enabled = True
						Button13.Enabled = True
						Button15.Enabled = True
						Button21.Enabled = True
					End Sub)
					disabled = 0
				End If
			End If
			Thread.Sleep(1500)
		End While
	End Sub
	''' <summary>
	''' Each pass counts avp processes: two or more mean running, exactly one partly running, none
	''' not running. A rise is logged only when kis_running was 0 and a drop only when it was 1, so
	''' a held state is logged once.
	''' </summary>
	Public Sub do_work_get_process()
		Dim check_proc, disabled As Short
		Do Until Me.Width = 703
			Dim theProcesses As Process() = Process.GetProcesses()
			Dim theProcess As Process
			
			For Each theProcess In theProcesses
				' Mono reads a process's name only when asked, and a process that has ended by then
				' has none.
				Dim process_name As String = ""
				Try : process_name = theProcess.ProcessName.ToLower() : Catch ex As InvalidOperationException : End Try
				If process_name = "avp" Then
					check_proc += 1
					' The count is cleared before leaving the scan, so it is 0 again at the next
					' pass and a third match is never counted.
					If check_proc = 2 Then
						check_proc = 0
						' disabled is 2 once the running label is posted; the other states set 0
						' or 1, so a return to running posts again.
						If disabled <> 2 Then
							post_to_window(Sub()
								Label17.Text = running
								Label17.ForeColor = Color.Black
							End Sub)
								  
							disabled = 2
						End If
						If kis_running = 0 Then
							' Mono's text box breaks when two threads change it, so the log lines of this
							' thread are added on the window's thread.
							post_to_window(Sub() RichTextBox1.AppendText("***********************" & vbcr & running & vbcr & DateTime.Now & vbcr & vbcr))
							' When logs.txt exists, waits while write_to_file is 1, claims it,
							' appends and releases it; a missing file is created in Output mode.
							' WriteLine puts the text in quotation marks.
							If File.Exists(ktu_root & "\logs.txt") = True Then
								Do Until write_to_file <> 1
									Thread.Sleep(1000)
								Loop
								write_to_file = 1
								FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
							Else
								FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
							End If
							WriteLine(1, running & vbcr & DateTime.Now & vbcr & vbcr)
							FileClose(1)
						    
							write_to_file = 0
							kis_running = 1
						End if
						GoTo skip
					End If
				End If
			Next theProcess
			' Reached only with no match, since one match leaves 1 here and two jump to skip.
			If check_proc < 1 Then
				If generation <> 0 Then
					post_to_window(Sub()
						Label17.Text = not_running
						Label17.ForeColor = Color.Red
					End Sub)
					disabled = 0
				Else
					post_to_window(Sub() Label17.Text = "")
				End If
				If kis_running = 1 Then
					post_to_window(Sub() RichTextBox1.AppendText("***********************" & vbcr & not_running & vbcr & DateTime.Now & vbcr & vbcr))
					If File.Exists(ktu_root & "\logs.txt") = True Then
						Do Until write_to_file <> 1
							Thread.Sleep(1000)
						Loop
						write_to_file = 1
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
					Else
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
					End If
					WriteLine(1, not_running & vbcr & DateTime.Now & vbcr & vbcr)
					FileClose(1)
				   
					write_to_file = 0
				End If
				kis_running = 0
			End If
skip:
			' Runs at most twice: a count of exactly 1 is handled as partly running and cleared,
			' and the next 2 second wait finds 0 and leaves, so such a pass lasts 4 seconds.
			Do
				Thread.Sleep(2000)
				If check_proc <> 1 Then Exit Do
				check_proc = 0
				post_to_window(Sub()
					Label17.Text = half_running
					Label17.ForeColor = Color.DarkRed
				End Sub)
				disabled = 1
				' Coming down from full running, kis_running is already 1, so the label changes
				' but nothing is logged.
				If kis_running = 0 Then
					post_to_window(Sub() RichTextBox1.AppendText("***********************" & vbcr & half_running & vbcr & DateTime.Now & vbcr & vbcr))
					If File.Exists(ktu_root & "\logs.txt") = True Then
						Do Until write_to_file <> 1
							Thread.Sleep(1000)
						Loop
						write_to_file = 1
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
					Else
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
					End If
					WriteLine(1, half_running & vbcr & DateTime.Now & vbcr & vbcr)
					FileClose(1)
				    
					write_to_file = 0
					kis_running = 1
				End If
			Loop
		Loop
	End Sub
	''' <summary>
	''' In a normal boot, posts the EnableSelfProtection state every 2 seconds and logs it only when
	''' it differs from old_SP_setting, which starts from the value read at entry.
	''' </summary>
	Public Sub dowork_sp()
		' Turns off the cross-thread check for the whole form, so the other worker threads can set
		' control properties directly. This one and the two above use post_to_window instead.
		CheckForIllegalCrossThreadCalls = False
		' Without an antivirus the setting is never read; the inner AV_installed check keeps later
		' passes to the tray step.
		If AV_installed = 0 Then GoTo tray_check
		Dim old_SP_setting As Byte = CByte(settings.GetValue("EnableSelfProtection"))
		' BootMode 0 is a normal start; fail-safe starts go to Case Else, which shows Label50,
		' marks self-protection disabled once and returns without polling.
		Dim boot_mode As Short = System.Windows.Forms.SystemInformation.BootMode
		Select Case boot_mode
			Case 0
				Do Until Me.Width = 703
					If AV_installed <> 0 Then
						If settings.GetValue("EnableSelfProtection") = 1 Then
							post_to_window(Sub() Label104.Text = SelfProtectionEnabled)
							If old_SP_setting = 0 Then
								If File.Exists(ktu_root & "\logs.txt") = True Then
									Do Until write_to_file <> 1
										Thread.Sleep(1000)
									Loop
									write_to_file = 1
									FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
								Else
									FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
								End If
								post_to_window(Sub() RichTextBox1.AppendText("***********************" & vbcr & SelfProtectionEnabled & vbcr & DateTime.Now & vbcr & vbcr))
								WriteLine(1, SelfProtectionEnabled & vbcr & DateTime.Now & vbcr & vbcr)
								FileClose(1)
		    
								write_to_file = 0
							End If
							post_to_window(Sub() Label104.ForeColor = Color.Black)
							old_SP_setting = 1
						Else
							post_to_window(Sub() Label104.Text = SelfProtectionDisabled)
							If old_SP_setting = 1 Then
								If File.Exists(ktu_root & "\logs.txt") = True Then
									Do Until write_to_file <> 1
										Thread.Sleep(1000)
									Loop
									write_to_file = 1
									FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
								Else
									FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
								End If
								post_to_window(Sub() RichTextBox1.AppendText("***********************" & vbcr & SelfProtectionDisabled & vbcr & DateTime.Now & vbcr & vbcr))
								WriteLine(1, SelfProtectionDisabled & vbcr & DateTime.Now & vbcr & vbcr)
								FileClose(1)
		    
								write_to_file = 0
							End If
							post_to_window(Sub() Label104.ForeColor = Color.Red)
							old_SP_setting = 0
						End If
					End If
tray_check:
					Thread.Sleep(2000)
					If minimize_to_tray_on_startup=1 Then
						' A local declared in a loop without an initializer keeps its value
						' between passes, so the hide runs only on the first pass.
						Dim tray_pass as long
						
						tray_pass += 1
						If tray_pass = 1 Then
							' The window's own thread hides it: hidden from this one, Mono's X11 driver
							' waits forever for the window to unmap.
							Me.Invoke(New MethodInvoker(AddressOf Me.Hide))
							' Set from this thread directly; tray = 1 switches dowork_TraceRoot
							' from blinking to balloon tips.
							NotifyIcon1.Visible=True
							tray=1
						End If
					End If
				Loop
			Case Else
				post_to_window(Sub() Label50.Visible = True)
				post_to_window(Sub() Label104.Text = SelfProtectionDisabled)
		End Select
	End Sub
	''' <summary>
	''' Each pass lists *.dmp files in TraceRoot, shows their total size in red, and alerts with
	''' sound and blinking while the window is shown, or with a balloon and log entry while it is in
	''' the tray. On Error Resume Next skips any statement that throws and runs the next with the
	''' values left from before.
	''' </summary>
	Public Sub dowork_TraceRoot()
	On Error Resume Next
	' poll_interval drops from 7 to 3 seconds after the first pass with no dumps and is never set
	' back.
	Dim balloon_pass As Double = 10, poll_interval As Short = 7000, dump_size As Double, alert_pass As Short
10:
		Do Until Me.Width =  703
			Thread.Sleep(poll_interval)
			file_names2 = Directory.GetFiles(TraceRoot, "*.dmp")
			array_size2 = file_names2.Length
			If array_size2 = 0 Then 
				Label108.Text =  ""
				Label107.Text =  ""
				poll_interval =  3000
				' Goes back to the loop head, so the width check and wait run before the next
				' listing.
				GoTo 10
			End If
			' dump_size is declared outside the loop and is never reset, so each pass adds onto the
			' previous total.
			For i As Short = 1 To array_size2
				dump_size += FileLen(file_names2(i - 1))
			Next
			' Bytes to MB, then GB above 1024 MB, cut to two decimals: 1,610,612,736 bytes is 1536
			' MB, shown as 1.5 Gb; 5,000,000 bytes is 4.768 MB, shown as 4.76 Mb.
			dump_size = dump_size / 1024/ 1024
			Dim in_gb As Byte
			If dump_size > 1024 Then
				in_gb = 1
				dump_size = dump_size / 1024
				dump_size = Int(dump_size * 100) / 100
			Else
				dump_size = Int(dump_size * 100) / 100
				in_gb = 0
			End If
			Dim size_text As String = dump_size
			Label108.Text =  AntivirusFail1
			If in_gb = 0 Then
				Label107.Text =  AntivirusFail2 & " " & size_text & " " & "Mb"
			Else
				Label107.Text =  AntivirusFail2 & " " & size_text & " " & "Gb"
			End If
			Label108.ForeColor =  Color.Red
			Label107.ForeColor =  Color.Red
			alert_pass += 1
			If tray = 0 Then
				' Alerts on every second pass, and only while the window is not in the tray and
				' side_panel_open is 0.
				If alert_pass / 2 - Int(alert_pass / 2) = 0 Then
					alert_pass = 0
					If side_panel_open = 0 And tray = 0 Then 
						If use_sound = 1 Then My.Computer.Audio.Play(ktu_root & "\skin\sound\pf_err.wav")
						' Holds this thread for 6 seconds, lengthening that pass.
						For blink as short = 1 To 3
							PictureBox2.Size  =  New Size(40, 40)
							Thread.Sleep(1000)
							PictureBox2.Size  =  New Size(35, 35)
							Thread.Sleep(1000)
						next
					End If
				End If
			End If
			If tray = 1 Then
				balloon_pass += 1
				' balloon_pass starts at 10, so the first balloon and log entry come after 691 passes
				' and then every 701 passes.
				If balloon_pass / 701 - Int(balloon_pass / 701) = 0 Then
					balloon_pass = 0
					If in_gb = 0 Then
						NotifyIcon1.ShowBalloonTip(1000, ktu, AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Mb", ToolTipIcon.Warning)
					Else
						NotifyIcon1.ShowBalloonTip(1000, ktu, AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Gb", ToolTipIcon.Warning)
					End If
					' Here the flag is awaited and claimed whether or not logs.txt exists.
					Do Until write_to_file <> 1
						Thread.Sleep(1000)
					Loop
					write_to_file = 1
					If File.Exists(ktu_root & "\logs.txt")=True Then
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
					Else
						FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
					End If
					If in_gb = 0 Then
						RichTextBox1.AppendText("***********************" & vbcr & AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Mb" & vbcr & DateTime.Now & vbcr & vbcr)
						WriteLine(1, AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Mb" & vbcr & DateTime.Now & vbcr & vbcr)
					Else
						RichTextBox1.AppendText("***********************" & vbcr & AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Gb" & vbcr & DateTime.Now & vbcr & vbcr)
						WriteLine(1, AntivirusFail1 & vbcr & AntivirusFail2 & " " & size_text & " " & "Gb" & vbcr & DateTime.Now & vbcr & vbcr)
					End If
					FileClose(1)
					write_to_file = 0
				End If
			End If
		Loop
	End Sub
End Class
