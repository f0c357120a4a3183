' Handles the settings pages of the main form. Most buttons compare a chosen value with the one
' stored in a registry key and, through apply_setting, write it, echo it to RichTextBox1, append
' it to logs.txt and report the result. Section labels switch pages by showing some GroupBoxes,
' hiding others, and moving and resizing the menu labels by the factor k, with the picked label
' drawn larger. Form state ties the handlers together: tray records whether the form is hidden, x
' and side_panel_open hold the panel width, and write_to_file guards file number 1 for the log.
' Other handlers start the product's programs or commands and copy bases on the calling thread or
' a new one.
Imports System.Threading, Microsoft.Win32, System.IO

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles both a double-click on the form and one on the tray icon. tray works as a 0/1
    ''' switch: a value of 1 shows the form, and any other value hides it and sets 1. The icon text
    ''' is rebuilt from the assembly version on every toggle.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, NotifyIcon1.DoubleClick
        NotifyIcon1.Text = "KIS Tweak Util 2" & vbCr & String.Format("Version {0}", My.Application.Info.Version.ToString)
        If tray = 1 Then
            Me.Show()
            tray = 0
        Else
            Me.Hide()
            tray = 1
        End If
    End Sub

    ''' <summary>
    ''' An inline form of apply_setting for AskPassword on Mail_Monitoring. It checks the stored
    ''' value against RadioButton8 in both directions, so NothingToDo appears only when 1 meets a
    ''' checked button or 0 meets an unchecked one.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Mail_Monitoring.GetValue("AskPassword") = 1 And RadioButton8.Checked = True Then
            MessageBox.Show(NothingToDo, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Mail_Monitoring.GetValue("AskPassword") = 0 And RadioButton8.Checked = False Then
            MessageBox.Show(NothingToDo, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            If RadioButton8.Checked = True Then
                ' An Integer passed to SetValue is stored as a DWORD.
                Mail_Monitoring.SetValue("AskPassword", 1)
            Else
                Mail_Monitoring.SetValue("AskPassword", 0)
            End If
            ' The same text, minus the star line, goes to logs.txt below, so the on-screen history
            ' and the file stay in step.
            RichTextBox1.AppendText("***********************" & vbCr & "AskPassword" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & DateTime.Now & vbCr & vbCr)
            ' Polls once per second while write_to_file is 1. This runs on the UI thread, so the
            ' form stops responding while it waits. The flag is set to 1 before file number 1 is
            ' opened and cleared after it is closed; a log that cannot be written is skipped.
            On Error Resume Next
            Do While True
                If write_to_file = 1 Then
                    Thread.Sleep(1000)
                Else
                    Exit Do
                End If
            Loop
            write_to_file = 1
            ' An existing log is appended to. Otherwise Output creates logs.txt under ktu_root.
            If File.Exists(ktu_root & "\" & "logs.txt") = True Then
                FileOpen(1, ktu_root & "\" & "logs.txt", OpenMode.Append)
            Else
                FileOpen(1, ktu_root & "\" & "logs.txt", OpenMode.Output)
            End If
            ' FileSystem.Write encloses string data in quotation marks, so each entry in logs.txt
            ' is stored as one quoted string.
            Write(1, "AskPassword" & vbCr & SettingsChanged & vbCr & SettingsChanged2 & vbCr & DateTime.Now & vbCr & vbCr)
            FileClose(1)
            write_to_file = 0
            MessageBox.Show(SettingsChanged & vbCr & SettingsChanged2, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Writes one value of the suite the way Button5_Click does: NothingToDo when the key holds it
    ''' already, else SetValue, the RichTextBox1 entry, the logs.txt entry and the message, which is
    ''' SettingsChanged unless another is given.
    ''' </summary>
    Sub apply_setting(ByVal key As RegistryKey, ByVal name As String, ByVal value As Object, Optional ByVal message As String = Nothing)
        ' The stored and new values are compared as Objects, late-bound. For example,
        ' BasesOutOfDatePeriod already holding 7 with RadioButton1 unchecked gives 7 = 7, so only
        ' NothingToDo is shown and nothing is written or logged.
        If key.GetValue(name) = value Then
            MessageBox.Show(NothingToDo, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' SetValue runs before the error handler below is enabled, so a failure here goes to the
        ' caller and leaves no on-screen or file entry.
        key.SetValue(name, value)
        ' Callers such as Button6_Click pass their own text. All others get the two-part
        ' SettingsChanged message.
        If message Is Nothing Then message = SettingsChanged & vbCr & SettingsChanged2
        RichTextBox1.AppendText("***********************" & vbCr & name & vbCr & message & vbCr & DateTime.Now & vbCr & vbCr)
        ' A log that cannot be written is skipped, so the flag below is always cleared.
        On Error Resume Next
        ' Shares the write_to_file flag and file number 1 with Button5_Click, so their log writes
        ' take turns.
        Do While write_to_file = 1
            Thread.Sleep(1000)
        Loop
        write_to_file = 1
        If File.Exists(ktu_root & "\logs.txt") = True Then
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Append)
        Else
            FileOpen(1, ktu_root & "\logs.txt", OpenMode.Output)
        End If
        Write(1, name & vbCr & message & vbCr & DateTime.Now & vbCr & vbCr)
        FileClose(1)
        write_to_file = 0
        MessageBox.Show(message, ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Writes 1 when RadioButton1 is checked and 7 otherwise, into the settings key.
        apply_setting(settings, "BasesOutOfDatePeriod", If(RadioButton1.Checked, 1, 7))
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        apply_setting(settings, "QuarantineStartupScan", If(RadioButton3.Checked, 1, 0))
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' CInt of Nothing is 0, so with no item selected the value 0 is compared and possibly
        ' written. A selected "20" is written as 20.
        apply_setting(settings, "BatterySafeLimit", CInt(ComboBox1.SelectedItem))
    End Sub

    ''' <summary>
    ''' RadioButton5 marks a full scan as done now (seconds since 1970), unless one is recorded
    ''' already; RadioButton6 clears the mark.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' A missing value comes back as Nothing, which converts to 0 in the Long, the same as a
        ' cleared mark.
        Dim last_scan As Long = data.GetValue("LastSuccessfulFullScan")
        ' DateDiff counts whole seconds from midnight on 1 Jan 1970 to the current UTC time. For
        ' example, noon one day after that gives 86400 + 43200 = 129600. An existing non-zero mark
        ' is kept, so apply_setting then reports NothingToDo.
        If RadioButton5.Checked And last_scan = 0 Then last_scan = DateDiff(DateInterval.Second, #1/1/1970#, Date.UtcNow)
        apply_setting(data, "LastSuccessfulFullScan", If(RadioButton6.Checked, 0, CInt(last_scan)))
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' ReportStoreFolderChangeDone replaces the default message.
        apply_setting(environment1, "Report", report, ReportStoreFolderChangeDone)
        ' LinkLabel3 shows at most the first 52 characters of report. It is updated even when
        ' apply_setting stopped at NothingToDo.
        LinkLabel3.Text = Microsoft.VisualBasic.Left(report, 52)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        apply_setting(web_av, "AskPassword", If(RadioButton12.Checked, 1, 0))
    End Sub

    ''' <summary>
    ''' The reverse of Label11_Click: a preset of ComboBox6, or Label46's folder for the custom entry.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' With SelectedIndex 3, the folder text in Label46 is stored instead of the list item.
        apply_setting(Scan_Vulnerabilities, "ScanObjects", If(ComboBox6.SelectedIndex = 3, Label46.Text, ComboBox6.SelectedItem))
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        apply_setting(settings, "BootSectors", If(RadioButton14.Checked, 1, 0))
    End Sub

    ''' <summary>
    ''' One page for both monitors: the web value is written along with the file value.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' If the file monitor already matches, only the web value goes through apply_setting, so
        ' NothingToDo appears only when both match. Otherwise the web value is set silently and
        ' the file value carries the single log entry and message. Example: a stored file value of
        ' 0 with RadioButton15 checked sets web first, then file to 1.
        If file_av.GetValue("ScanUnchangedObjects") = If(RadioButton15.Checked, 1, 0) Then
            apply_setting(web_av, "ScanUnchangedObjects", If(RadioButton26.Checked, 1, 0))
        Else
            web_av.SetValue("ScanUnchangedObjects", If(RadioButton26.Checked, 1, 0))
            apply_setting(file_av, "ScanUnchangedObjects", If(RadioButton15.Checked, 1, 0))
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Writes EmulEnable on file_av as 1 or 0 from RadioButton18.
        apply_setting(file_av, "EmulEnable", If(RadioButton18.Checked, 1, 0))
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' As with Button3_Click, an empty selection converts to 0.
        apply_setting(file_av, "emulvalue", CInt(ComboBox2.SelectedItem))
    End Sub

    ''' <summary>
    ''' Shows the traces section (GroupBox18 and GroupBox22) and hides the listed groups. Unlike
    ''' gsi_parser, it leaves GroupBox3 to GroupBox16 as they are.
    ''' </summary>
    Public Sub traces_activate_menu()
        GroupBox18.Visible = True
        GroupBox22.Visible = True
        GroupBox19.Visible = False
        GroupBox17.Visible = False
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox20.Visible = False
        GroupBox21.Visible = False
        GroupBox23.Visible = False
        GroupBox25.Visible = False
        GroupBox26.Visible = False
        GroupBox27.Visible = False
        GroupBox28.Visible = False
        GroupBox29.Visible = False
        GroupBox31.Visible = False
        ' Positions are multiplied by k and font sizes divided by it. With k = 1.25, GroupBox18
        ' goes to y = 260, Label19 becomes 14.25 / 1.25 = 11.4 pt and the other headers 9.6 pt.
        GroupBox18.Location = New System.Drawing.Point(-2, 208 * k)
        Label18.Location = New System.Drawing.Point(3, 168 * k)
        Label19.Location = New System.Drawing.Point(3, 185 * k)
        Label2.Location = New System.Drawing.Point(3, 146 * k)
        Label20.Location = New System.Drawing.Point(3, 266 * k)
        Label21.Location = New System.Drawing.Point(3, 286 * k)
        Label19.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label1.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' Sub-item labels of the section go back to regular 8.25 pt, so none looks selected on
        ' entry.
        Label70.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label71.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label49.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Shows the parser section (GroupBox28 under Label21) and hides every other group, placed and
    ''' sized by k as traces_activate_menu does for the traces section.
    ''' </summary>
    Public Sub gsi_parser()
        GroupBox28.Visible = True
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox17.Visible = False
        GroupBox18.Visible = False
        GroupBox19.Visible = False
        GroupBox20.Visible = False
        GroupBox21.Visible = False
        GroupBox22.Visible = False
        GroupBox23.Visible = False
        GroupBox25.Visible = False
        GroupBox26.Visible = False
        GroupBox27.Visible = False
        GroupBox29.Visible = False
        ' Reports has no page until one of its labels is picked: no page of another section stays.
        For Each page As GroupBox In {GroupBox3, GroupBox4, GroupBox5, GroupBox6, GroupBox7, GroupBox8, GroupBox9, GroupBox10, GroupBox11, GroupBox12, GroupBox13, GroupBox14, GroupBox15, GroupBox16}
            page.Visible = False
        Next
        ' The headers are packed upward so Label21 at 231 * k sits just above GroupBox28 at 256 *
        ' k. For k = 1 that is y 231 and 256.
        GroupBox28.Location = New System.Drawing.Point(-2, 256 * k)
        Label2.Location = New System.Drawing.Point(3, 146 * k)
        Label18.Location = New System.Drawing.Point(3, 168 * k)
        Label19.Location = New System.Drawing.Point(3, 190 * k)
        Label20.Location = New System.Drawing.Point(3, 209 * k)
        Label21.Location = New System.Drawing.Point(3, 231 * k)
        Label21.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label1.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' Label40 and Label49 are reset to regular weight, as traces_activate_menu does with its
        ' sub-item labels.
        Label40.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label49.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        ' A click on the balloon tip widens or narrows the panel, and shows the form if it was in
        ' the tray.
        toggle_side_panel()
    End Sub
    ''' <summary>
    ''' Toggles the width between x and x + 300, using 703 as the threshold. For example, x = 700
    ''' becomes 1000 with side_panel_open = 1, and the next call brings it back to 700. While
    ''' hidden (tray = 1) it only ever widens.
    ''' </summary>
    Public Sub toggle_side_panel()
        If x < 703 Then
            x = x + 300
            side_panel_open = 1
        Else
            If tray <> 1 Then
                x = x - 300
                side_panel_open = 0
            End If
        End If
        ' While hidden with the form already 1000 or more wide, neither the width nor the image is
        ' touched. In every other case the width follows x and PictureBox2's image is turned 180
        ' degrees.
        If Me.Width >= 1000 And tray = 1 Then

        Else
            Me.Width = x
            PictureBox2.Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
        End If
        ' Brings a tray-hidden form back, matching the double-click handler's use of tray.
        If tray = 1 Then
            Me.Show()
            tray = 0
        End If
    End Sub

    Private Sub SettingsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem1.Click
        ' Option_ opens modally, so this form waits until it closes.
        Option_.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        about_()
    End Sub
    Public Sub about_()
        ' A non-zero use_animation fades the form first. The loop runs 25 times at 0.04 each, a
        ' total drop of 1.0, so a fully opaque form reaches 0 before AboutBox1 opens.
        If use_animation <> 0 Then
            Dim x1 As Short = 1
            Do
                Me.Opacity = Me.Opacity - 0.04
                Threading.Thread.Sleep(1)
                x1 = x1 + 1
            Loop While x1 <= 25
        End If
        AboutBox1.ShowDialog()
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Any failure, such as AVPGUI.Controller not being creatable, jumps to the "not running"
        ' message. generation = 8 and any value other than 6 or 7 also show that message. Values 6
        ' and 7 send the same command.
        On Error GoTo report_not_running
        If generation = 8 Then GoTo report_not_running
        If generation = 7 Then
            Dim AvpController As Object
            AvpController = CreateObject("AVPGUI.Controller")
            ' DoCommand is bound late on the COM object created from the AVPGUI.Controller ProgID.
            AvpController.DoCommand("configure:File_Monitoring")
        ElseIf generation = 6 Then
            Dim AvpController As Object
            AvpController = CreateObject("AVPGUI.Controller")
            AvpController.DoCommand("configure:File_Monitoring")
        Else
report_not_running:
            MessageBox.Show(AntivirusNotRunning1 & vbCr & AntivirusNotRunning2, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        ' Nothing is started unless avp.com exists in ProductRoot.
        If File.Exists(ProductRoot & "\avp.com") = False Then
            MessageBox.Show(ProgramFileNotFound1, ktu, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' A black Label17 launches avp.com hidden without waiting, and any launch failure is
        ' ignored. Any other colour asks first, and on Yes avp.exe is started on a separate
        ' thread.
        If Label17.ForeColor = Color.Black Then
            On Error Resume Next
            Shell(ProductRoot & "\avp.com", AppWinStyle.Hide, False, -1)
        Else
            Dim answer As Short = MessageBox.Show(av_not_running, ktu, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
            If answer = DialogResult.Yes Then
                ' The thread is not kept or joined, and the handler returns at once.
                Dim thr As New Thread(AddressOf start_avp_)
                thr.Start()
            End If
        End If
    End Sub
    Public Sub start_avp_()
        ' Starts avp.exe hidden and returns without waiting, so the -1 timeout has no effect.
        Shell(ProductRoot & "\avp.exe", AppWinStyle.Hide, False, -1)
    End Sub
    Private Sub Label75_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label75.MouseHover
        ' No tooltip is set while generation is 0.
        If generation = 0 Then Exit Sub
        ' The comparison is case-sensitive here, unlike the ToLower check in Label22_Click. The
        ' title joins ProductName and ProductVersion from environment1.
        If ProductType_ = "kis" Or ProductType_ = "wks" Then
            ToolTip1.SetToolTip(Label75, AboutKIS)
            ToolTip1.ToolTipIcon = ToolTipIcon.Info
            ToolTip1.ToolTipTitle = environment1.GetValue("ProductName") + " " + environment1.GetValue("ProductVersion")
        Else
            ToolTip1.SetToolTip(Label75, AboutKAV)
            ToolTip1.ToolTipIcon = ToolTipIcon.Info
            ToolTip1.ToolTipTitle = tooltip_help
        End If
    End Sub

    ''' <summary>
    ''' Opens the tools section. GroupBox27 starts visible, and Label22_Click later swaps it for
    ''' GroupBox21. Label26's text is built around the product name from environment1.
    ''' </summary>
    Private Sub Label20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label20.Click
        GroupBox26.Visible = True
        GroupBox27.Visible = True
        Label26.Text = OtherToolsMenuText1 + environment1.GetValue("ProductName") + " " + OtherToolsMenuText2
        LinkLabel4.Visible = False
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        GroupBox17.Visible = False
        GroupBox18.Visible = False
        GroupBox22.Visible = False
        GroupBox28.Visible = False
        GroupBox29.Visible = False
        GroupBox31.Visible = False
        Label2.Location = New System.Drawing.Point(3, 146 * k)
        Label18.Location = New System.Drawing.Point(3, 168 * k)
        Label19.Location = New System.Drawing.Point(3, 190 * k)
        Label20.Location = New System.Drawing.Point(3, 209 * k)
        Label21.Location = New System.Drawing.Point(3, 286 * k)
        Label20.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label1.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' GroupBox26 sits at 234 * k, below Label20 at 209 * k. Label21 is pushed to 286 * k
        ' beneath the box.
        GroupBox26.Location = New System.Drawing.Point(-2, 234 * k)
        Label22.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label23.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label49.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    Private Sub Label22_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label22.MouseHover
        ' Hover only sets the colour. Resetting it is left to mouse_leave, which all four menu
        ' labels share.
        Label22.ForeColor = System.Drawing.Color.Aqua
    End Sub

    Private Sub Label22_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label22.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label23_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label23.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label23_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label23.MouseHover
        Label23.ForeColor = System.Drawing.Color.Aqua
    End Sub

    Private Sub Label19_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label19.MouseHover
        Label19.ForeColor = System.Drawing.Color.Aqua
    End Sub

    Private Sub Label19_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label19.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label20_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label20.MouseHover
        Label20.ForeColor = System.Drawing.Color.Aqua
    End Sub

    Private Sub Label20_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label20.MouseLeave
        mouse_leave()
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click
        GroupBox21.Visible = True
        GroupBox27.Visible = False
        ' Button16 is placed at a fixed point that is not scaled by k.
        Button16.Location = New System.Drawing.Point(200, 188)
        ' Bold marks Label22 as the picked item against the regular Label23.
        Label22.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label23.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        ' For product type kav, in any letter case, RadioButton23 is disabled and RadioButton24 is
        ' clicked. That forces the option bases_copy reads when choosing a thread.
        If ProductType_.ToLower = "kav" Then
            RadioButton23.Enabled = False
            RadioButton24.PerformClick()
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' after_update_ is cleared before the call, so for a manual copy the thread choice in
        ' bases_copy rests only on RadioButton24.
        after_update_ = 0
        manual_copy = 1
        bases_copy()
    End Sub
    Public Sub bases_copy()
        ' copy_av_bases_ runs on a new STA thread whenever option 24 is checked or after_update_
        ' is 1. The apartment state has to be set before Start. Otherwise copy_av_bases_ runs on
        ' the calling thread and blocks it until it returns.
        If RadioButton24.Checked = True Or after_update_ = 1 Then
            Dim thr As New Thread(AddressOf copy_av_bases_)
            thr.ApartmentState = ApartmentState.STA
            thr.Start()
        Else
            copy_av_bases_()
        End If
    End Sub
End Class
