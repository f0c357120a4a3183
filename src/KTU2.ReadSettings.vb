' Reads the installed antivirus suite's configuration from the local machine registry and shows it
' in the form's controls. read_AV_settings first probes a chain of "environment" keys for a
' nonzero Build value to choose a generation (6, 7, 8, 8.1 or 9), with bit64 choosing between the
' native and Wow6432Node registry views. The chosen generation decides which settings, data, file,
' web, mail, trace, vulnerability and rollback keys are opened into shared form fields. The
' routine then reads values through those fields to set radio buttons, combo boxes and labels, and
' starts the trace thread. If no generation is found, the controls that depend on an install are
' disabled and gsi_parser runs instead. Label1_Click switches the form to its first page and
' rescales positions and fonts by k.
Imports Microsoft.Win32
Imports System.Threading

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

#Region "Read AV settings"
    ''' <summary>
    ''' Runs in two phases: detection, which ends at generation_found with generation set and
    ''' environment1 open, and loading, which reads through the keys it opens. The keys are opened
    ''' with write access requested and stored in form fields, so they stay open after the routine
    ''' returns for other code to use.
    ''' </summary>
    Sub read_AV_settings()
        ' Every failing statement below is skipped instead of thrown. A missing key makes
        ' OpenSubKey return Nothing and the next GetValue raise an error, so the assignment to
        ' build is skipped and build keeps its earlier value. During the probes that earlier value
        ' is the 0 left by the previous miss, so a missing key reads as "not installed".
        On Error Resume Next
        ' The first probe uses whatever key environment1 already holds on entry. A nonzero Build
        ' there means generation 6, and control goes straight to generation_found with that key
        ' still held.
        build = environment1.GetValue("Build")

        If build <> 0 Then
            generation = 6
        Else
            ' On 32-bit (bit64 = 0) only the native path is probed, and a miss jumps to TryV8, so
            ' the Wow6432Node probe below is skipped. On 64-bit this If is skipped and only the
            ' Wow6432Node path runs.
            If bit64 = 0 Then
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 7
                    GoTo generation_found
                Else
                    GoTo TryV8
                End If
            End If

            ' Trace for 64-bit with no AVP7: build is 0 here, or left at 0 by a missing key, so
            ' control drops to TryV8, where the same bit64 split repeats for AVP8.
            environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\environment", True)
            build = environment1.GetValue("Build")

            If build <> 0 Then
                generation = 7
                GoTo generation_found
            End If
TryV8:
            ' Same pattern as the AVP7 probe: on 32-bit a miss jumps to TryV8_1, and on 64-bit
            ' only the Wow6432Node AVP8 key below is tried.
            If bit64 = 0 Then
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 8
                    GoTo generation_found
                Else
                    GoTo TryV8_1
                End If
            End If

            environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\environment", True)
            build = environment1.GetValue("Build")

            If build <> 0 Then
                generation = 8
                GoTo generation_found
            End If
' From here on both branches set generation to 0 on a miss instead of jumping ahead. This lets control
' fall through to the AVP9 probe.
TryV8_1:
            ' This If has an Else, so exactly one of the native or Wow6432Node AVP80 keys is
            ' tried, chosen by bit64.
            If bit64 = 0 Then
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 8.1
                    GoTo generation_found
                Else
                    generation = 0
                End If
            Else
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 8.1
                    GoTo generation_found
                Else
                    generation = 0
                End If
            End If

            ' Only the AVP9 probe decides whether any suite counts as installed. A miss here
            ' leaves generation at 0.
            If bit64 = 0 Then
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 9
                Else
                    generation = 0
                End If
            Else
                environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\environment", True)
                build = environment1.GetValue("Build")

                If build <> 0 Then
                    generation = 9
                Else
                    generation = 0
                End If
            End If

            ' Reached only when every probe of AVP7, AVP8, AVP80 and AVP9 missed. No
            ' per-generation key is opened on this path. Disabled labels raise no Click, so their
            ' page handlers such as Label1_Click cannot run from them. gsi_parser is the only
            ' further work, and Exit Sub skips generation_found and every setting read.
            If generation = 0 Then
                AV_installed = 0
                Label1.Enabled = False
                Label2.Enabled = False
                Label18.Enabled = False
                Label19.Enabled = False
                Label20.Enabled = False
                Label104.Text = ""
                Label75.Text = not_installed
                Label17.Text = ""
                PictureBox2.Enabled = False

                gsi_parser()

                Exit Sub
            End If
        End If
' Every successful probe arrives here with generation set and environment1 left open on the matching
' environment key. The later reads of dataroot, Report, Localization, ProductName and ProductRoot
' depend on that key.
generation_found:

        ' Generation 6 hides the emulation controls (RadioButton17/18, ComboBox2) and Buttons 12
        ' and 13, yet EmulEnable and emulvalue are still read into them further down.
        If generation = 6 Then
            LinkLabel6.Text = VeryOldVersion1
            Label16.Text = unselectable2
            Label33.Text = ""
            Label53.Text = ""
            RadioButton18.Visible = False
            RadioButton17.Visible = False
            Button12.Visible = False
            Button13.Visible = False
            ComboBox2.Visible = False

            If bit64 = 0 Then
                ' The generation 6 key set sits directly under AVP6 without the protected segment,
                ' and its web and mail keys lie outside profiles.
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\Web_Monitoring\httpscan\settings\", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\Trace\Default\", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\AVP6\Mail_Monitoring\settings\", True)
            Else
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Wow6432Node\KasperskyLab\AVP6\Web_Monitoring\httpscan\settings\", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\Trace\Default\", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\Mail_Monitoring\settings\", True)
            End If
        End If

        If generation = 7 Then
            If bit64 = 0 Then
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\profiles\File_Monitoring\settings", True)
                ' Generation 7 places the file, web and mail keys directly under profiles. It
                ' opens neither Scan_Vulnerabilities nor rollback_KIS, and generation 6 opens
                ' neither either, so for both those fields keep whatever they held before this
                ' call.
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP7\profiles\Mail_Monitoring\settings\", True)

            Else
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP7\profiles\Mail_Monitoring\settings\", True)


            End If
        End If


        If generation = 8 Then
            If bit64 = 0 Then
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\data", True)
                ' Generation 8 nests the antivirus components one level deeper, under
                ' profiles\Antivirus\profiles. Together with 9, it is the only generation that
                ' opens Scan_Vulnerabilities.
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                Scan_Vulnerabilities = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Scan_Vulnerabilities\settings\def\ScanObjects\0000\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP8\profiles\Rollback\", True)

            Else
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                Scan_Vulnerabilities = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Scan_Vulnerabilities\settings\def\ScanObjects\0000\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP8\profiles\Rollback\", True)
            End If
        End If


        ' Generation 8.1 uses the AVP80 tree. Its file_av keys sit directly under profiles, while
        ' its web and mail keys go through profiles\Antivirus\profiles. It opens no
        ' Scan_Vulnerabilities key, so that field keeps its earlier value.
        If generation = 8.1 Then
            If bit64 = 0 Then
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP80\profiles\Rollback\", True)

            Else
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\profiles\Antivirus\profiles\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP80\profiles\Rollback\", True)
            End If
        End If


        ' Only 9 meets this test, since it is the only value above 8.1 that detection assigns.
        If generation > 8.1 Then
            If bit64 = 0 Then
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\profiles\Antivirus\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\profiles\Antivirus\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\\Antivirus\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                Scan_Vulnerabilities = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\Scan_Vulnerabilities\settings\def\ScanObjects\0000\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\KasperskyLab\protected\AVP9\profiles\Rollback\", True)

            Else
                settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\settings", True)
                data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\data", True)
                file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\profiles\Antivirus\profiles\File_Monitoring\settings\0", True)
                file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\profiles\Antivirus\profiles\File_Monitoring\settings", True)
                web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\\Antivirus\Web_Monitoring\profiles\httpscan\settings", True)
                TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\Trace\Default", True)
                Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\Antivirus\profiles\Mail_Monitoring\settings\", True)
                Scan_Vulnerabilities = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\Scan_Vulnerabilities\settings\def\ScanObjects\0000\", True)
                rollback_KIS = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\protected\AVP9\profiles\Rollback\", True)
            End If
        End If


        ' Both 6 and 7 meet this test, so on those generations Label34 shows unselectable1 and
        ' Button9 is hidden.
        If generation < 8 Then
            Label34.Text = unselectable1
            Button9.Visible = False
        End If

        ' Each value below maps to a pair of radio buttons: exactly 1 checks the first button, and
        ' any other value checks the second.
        BasesOutOfDatePeriod = settings.GetValue("BasesOutOfDatePeriod")
        If BasesOutOfDatePeriod = 1 Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If

        QuarantineStartupScan = settings.GetValue("QuarantineStartupScan")
        If QuarantineStartupScan = 1 Then
            RadioButton3.Checked = True
        Else
            RadioButton4.Checked = True
        End If


        BatterySafeLimit = settings.GetValue("BatterySafeLimit")

        ComboBox1.SelectedItem = BatterySafeLimit

        ' This test is against 0, not 1: a zero LastSuccessfulFullScan checks RadioButton6, and
        ' any other value checks RadioButton5.
        LastSuccessfulFullScan = data.GetValue("LastSuccessfulFullScan")
        If LastSuccessfulFullScan = 0 Then
            RadioButton6.Checked = True
        Else
            RadioButton5.Checked = True
        End If

        ' file_av is the settings\0 subkey, so ScanUnchangedObjects and EmulEnable come from that
        ' first numbered entry, not from the parent key held in file_av2.
        file_av_ = file_av.GetValue("ScanUnchangedObjects")
        If file_av_ = 1 Then
            RadioButton15.Checked = True
        Else
            RadioButton16.Checked = True
        End If


        ' The same value name, ScanUnchangedObjects, is read again, this time from the web key,
        ' and drives a separate radio pair.
        web_av_ = web_av.GetValue("ScanUnchangedObjects")
        If web_av_ = 1 Then
            RadioButton26.Checked = True
        Else
            RadioButton27.Checked = True
        End If


        file_av_ = file_av.GetValue("EmulEnable")
        If file_av_ = 1 Then
            RadioButton18.Checked = True
        Else
            RadioButton17.Checked = True
        End If


        ' ComboBox2 is set even on generation 6, where it was hidden above.
        Dim emulvalue As String = file_av.GetValue("emulvalue")
        ComboBox2.SelectedItem = emulvalue

        ' These reads depend on environment1 still pointing at the detected generation's
        ' environment key. For generation 6 that is the key held on entry.
        DataRoot = environment1.GetValue("dataroot")
        report = environment1.GetValue("Report")


        ' Example: with DataRoot = D:\Data and Report = %DataRoot%\Logs, report becomes
        ' D:\Data\Logs before it is displayed.
        If report.ToLower Like "*%dataroot%*" Then
            report = report.Replace("%DataRoot%", DataRoot)
        End If

        ' The display is capped at 52 characters: a 70-character path shows its first 52, while
        ' the report field keeps the full path.
        If Len(report) > 52 Then
            LinkLabel3.Text = report.Substring(0, 52)
        Else
            LinkLabel3.Text = report

        End If


        ' Both sides come from the same detected generation: the environment key's Localization is
        ' compared with the settings key's Ins_Localization.
        If environment1.GetValue("Localization") = settings.GetValue("Ins_Localization") Then
            RadioButton21.Checked = True
        Else
            RadioButton22.Checked = True

        End If

        ' Here 0 selects the first button, RadioButton7, and any other AskPassword value selects
        ' RadioButton8.
        If Mail_Monitoring.GetValue("AskPassword") = 0 Then
            RadioButton7.Checked = True
        Else
            RadioButton8.Checked = True
        End If


        ' Label75 is overwritten, which replaces any not_installed text it held. Label22 is
        ' appended to instead, so each call adds the product name and version again after the text
        ' it already shows.
        Label75.Text = for_ + " " + environment1.GetValue("ProductName")
        Label22.Text = Label22.Text + " " + environment1.GetValue("ProductName") + " " + environment1.GetValue("ProductVersion")

        ProductRoot = environment1.GetValue("ProductRoot")
        ' ApartmentState can only be set while the thread is unstarted. A Thread object can be
        ' started only once, so if the same object is still held on a second call, Start raises
        ' ThreadStateException, which On Error Resume Next skips.
        newThread_traces_.ApartmentState = ApartmentState.STA
        newThread_traces_.Start()

        ' Generations 8, 8.1 and 9 reset Label104's cursor to the default, while 6 and 7 leave it
        ' as it was.
        If generation > 7 Then
            Label104.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Shows the first settings page: GroupBox1 and GroupBox13 become visible and every other
    ''' listed page group box is hidden, so only one page's content shows at a time.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        GroupBox1.Visible = True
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
        GroupBox28.Visible = False
        GroupBox29.Visible = False
        GroupBox31.Visible = False


        ' The section labels under Label1 are restacked in 20-unit steps multiplied by k. With k =
        ' 2 they land at y = 570, 610, 650, 690 and 730, while x stays at 3.
        Label2.Location = New System.Drawing.Point(3, 285 * k)
        Label18.Location = New System.Drawing.Point(3, 305 * k)
        Label19.Location = New System.Drawing.Point(3, 325 * k)
        Label20.Location = New System.Drawing.Point(3, 345 * k)
        Label21.Location = New System.Drawing.Point(3, 365 * k)

        GroupBox13.Visible = True
        GroupBox16.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox7.Visible = False
        GroupBox10.Visible = False
        GroupBox11.Visible = False
        GroupBox12.Visible = False
        GroupBox14.Visible = False
        GroupBox15.Visible = False
        GroupBox27.Visible = False

        ' Font sizes are divided by the same k that multiplies positions. Label1 gets 14.25 points
        ' against 12 for the other section labels. With k = 1.5, 14.25 becomes 9.5 points and 12
        ' becomes 8.
        Label1.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))

        ' The page's body labels get 8.25 points divided by k, so with k = 1.5 they render at 5.5
        ' points.
        Label3.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        ' Label49 keeps a fixed 8.25 points and is not divided by k, so it does not shrink or grow
        ' with the other labels.
        Label49.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub
#End Region

End Class
