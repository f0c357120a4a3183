Imports Microsoft.Win32
Imports System.IO
Imports System.Threading
Imports System.ServiceProcess
Imports System.Text
Imports System.Drawing.Drawing2D


Partial Public Class KTU2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KTU2_Load runs when the form first loads and prepares state that the rest of the form reads:
    ''' registry keys and paths, the dpi-scaled layout, every caption and message from the
    ''' localization file, the tool's own settings and the worker threads, ending with Me.Show. Much
    ''' of copy_av_bases_ depends on it. planed_bases_copy_folder, after_update_, ProductRoot,
    ''' pr_loc, pr_loc2 and bit64 come from here, and so do its prompts msg_cb, make_copy,
    ''' window_title, FolderExist1, FolderExist2, read_only_message, BasesCopyDone1 and
    ''' BasesCopyDone2. A key missing from the localization file leaves its message at whatever the
    ''' field held before.
    ''' </summary>
    Private Sub KTU2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CreateSubKey opens the key when it already exists. Later starts therefore neither fail
        ' here nor lose values stored under KTU.
        SOFTWARE.CreateSubKey("KTU")

        ' windir and drivers are set here, but copy_av_bases_ and Label38_Click each read
        ' SystemRoot from OS_patch again. Changing these two fields therefore does not redirect
        ' the driver copy or the System page launch.
        windir = OS_patch.GetValue("SystemRoot")
        ' Example: a SystemRoot of C:\Windows gives C:\Windows\system32\drivers\. The trailing
        ' backslash lets a file name be appended directly.
        drivers = windir & "\system32\drivers\"
12:
        ' From here on, any runtime error skips to the next statement. A missing registry value,
        ' file or image does not stop Load, but the assignment that failed does not take effect,
        ' and the control or variable keeps its previous content. The lines above this one run
        ' before error skipping is on, so a failure there leaves Load.
        On Error Resume Next
        ' The bar stays hidden until copy_av_bases_ shows it at the start of a copy. That method
        ' resets Value to 0 and hides the bar again on both its success path and copy_failed, so
        ' each copy starts from an empty bar.
        ToolStripProgressBar1.Visible = False
        ' When manual_copy is not 1, copy_av_bases_ routes on this value. An empty folder leads to
        ' the 10 s wait and the distonation_not_selected balloon. A non-empty folder with
        ' after_update_ = 1 skips every prompt. A missing registry value makes GetValue return
        ' Nothing, which VB string comparison treats as equal to "", so that case also takes the
        ' balloon route. If copy_av_signat_dir itself is Nothing, the call raises, the error is
        ' skipped and the field keeps its earlier content.
        planed_bases_copy_folder = copy_av_signat_dir.GetValue("planed_bases_copy_folder")
        NotifyIcon1.Text = "KIS Tweak Util 2" & Chr(13) & String.Format("Version {0}", My.Application.Info.Version.ToString())
        ' copy_av_bases_ passes this path straight to CopyDirectory, so the value stored here
        ' decides which tree lands in copy_of_bases before the deletes run there. If that copy
        ' raises, copy_av_bases_ goes to copy_failed and reports Err.Description.
        ProductRoot = environment1.GetValue("ProductRoot")


        ' The OS name and version are joined and lowercased before the Vista / Windows 7 test.
        ' Only names that contain "vista" or "windows 7" take this branch, and every other version
        ' falls through to the x64 test.
        If (My.Computer.Info.OSFullName & Chr(13) & Chr(10) & "Version " & My.Computer.Info.OSVersion).ToLower Like "*vista*" Or (My.Computer.Info.OSFullName & Chr(13) & Chr(10) & "Version " & My.Computer.Info.OSVersion).ToLower Like "*windows 7*" Then
            ' vista is set on this branch and is not cleared on the other two. After this block it
            ' is 1 when the lowercased OS string contains "vista" or "windows 7". Label38_Click
            ' repeats the same two Like tests on the same joined string to choose between
            ' control.exe and rundll32.
            vista = 1
            Dim regkey As RegistryKey
            Dim BuildLabEx As String
            ' The CurrentVersion key is opened with write access although only BuildLabEx is read
            ' from it. This open therefore needs the same HKLM write rights as the Wow6432Node
            ' opens below. If the open fails, regkey is Nothing, the GetValue call raises and is
            ' skipped, and BuildLabEx stays Nothing.
            regkey = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Microsoft\\Windows NT\\CurrentVersion", True)
            BuildLabEx = regkey.GetValue("BuildLabEx")
            ' A BuildLabEx containing "amd64" marks a 64-bit Windows build. Without it, bit64 is
            ' not assigned on this branch.
            If BuildLabEx.ToLower Like "*amd64*" Then
                ' bit64 = 1 makes copy_av_bases_ delete the x64 folder from copy_of_bases after
                ' copying ProductRoot. With 0, an x64 folder in the product tree stays in the
                ' copy.
                bit64 = 1
            End If
        ElseIf My.Computer.Info.OSFullName & Chr(13) & Chr(10) & "Version " & My.Computer.Info.OSVersion Like "*x64*" Then
            ' This branch is reached only when the OS string contains neither "vista" nor "windows
            ' 7". On a 64-bit Vista or Windows 7 system bit64 comes from BuildLabEx instead, and
            ' the keys below are not reopened, so the earlier key fields stay in place there.
            bit64 = 1
            ' On this branch the suite's keys are reopened under Wow6432Node, the 32-bit registry
            ' view on 64-bit Windows, and they replace the keys already held in these fields.
            ' ProductRoot was read at the top of Load from the earlier environment1 key. Only
            ' reads after this point use the Wow6432Node keys. Opening with write access (True)
            ' needs rights to write HKLM. A failed open leaves Nothing, and later GetValue calls
            ' on that field raise errors that are skipped.
            environment1 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\environment", True)
            ' settings is the key pr_loc2 is read from near the end of Load (Ins_Localization).
            ' copy_av_bases_ enters Data\pr_loc2 to copy retr.dat, so on this branch that folder
            ' name comes from the Wow6432Node settings key.
            settings = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\settings", True)
            data = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\data", True)
            file_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\profiles\File_Monitoring\settings\0", True)
            ' file_av2 is the key Label42_Click reads and Button21_Click writes for AskPassword.
            ' On this branch both handlers act on the Wow6432Node copy of that key.
            file_av2 = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\profiles\File_Monitoring\settings", True)
            web_av = Registry.LocalMachine.OpenSubKey("SOFTWARE\\Wow6432Node\KasperskyLab\AVP6\Web_Monitoring\httpscan\settings\", True)
            TracesFile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\Trace\Default\", True)
            Mail_Monitoring = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\KasperskyLab\AVP6\Mail_Monitoring\settings\", True)
        Else
            bit64 = 0
        End If

        ' Label38 shows the same joined name-and-version string that the tests above match, before
        ' lowercasing. The text the user reads is therefore the text that decided vista and bit64.
        ' A click on it runs Label38_Click, which opens the System page.
        Label38.Text = My.Computer.Info.OSFullName & Chr(13) & Chr(10) & "Version " & My.Computer.Info.OSVersion
        ' Label38 and Label50 are placed at fixed pixel positions 25 px apart and are not
        ' multiplied by k, unlike the tab labels further down. Label50 is hidden again just before
        ' Me.Show at the end of Load.
        Label38.Location = New Point(5, 487)
        Label50.Location = New Point(5, 512)
        ' A zero size hides these controls while leaving their Visible and Enabled state
        ' untouched.
        ComboBox4.Size = New Size(0, 0)
        ComboBox5.Size = New Size(0, 0)
        Button18.Size = New Size(0, 0)
        ' These labels start empty. Those with a key in the localization file (LinkLabel5, for
        ' example) are filled again by the loop below, and the others stay empty through Load.
        Label58.Text = ""
        Label59.Text = ""
        Label109.Text = ""
        Label108.Text = ""
        Label107.Text = ""
        Label106.Text = ""
        Label60.Text = ""
        Label111.Text = ""
        Label45.Text = ""
        LinkLabel5.Text = ""
        Label47.Text = ""
        ' a becomes "seconds,milliseconds" and is converted with the current culture. With a comma
        ' decimal separator, 12 s and 500 ms give "12,500", which is 12.5. The same stamp is taken
        ' again into cc after the localization file and the suite settings have been read.
        a = DateTime.Now.Second
        b = DateTime.Now.Millisecond
        a = a & "," & b
        c = CType(a, Double)

        ' The three images come from ktu_root, while the background images further down use
        ' My.Application.Info.DirectoryPath. Both sets resolve to the same Skin folder only when
        ' ktu_root is the executable's folder. A missing file raises, the error is skipped, and
        ' the picture box stays empty.
        PictureBox1.Load(ktu_root & "\skin\Images\KTU.png")
        PictureBox2.Load(ktu_root & "\skin\Images\bnext.png")
        ' PictureBox.Load creates a separate Image for PictureBox3. The RotateFlip below and the
        ' 180° turns in PictureBox3_Click therefore leave PictureBox2's arrow alone. If this load
        ' fails, PictureBox3.Image is Nothing, and the later RotateFlip raises and is skipped.
        PictureBox3.Load(ktu_root & "\skin\Images\bnext.png")

        ' dpi is the LogPixels value from dpi_. k, derived from it on the next line, drives every
        ' scaled font, panel size and tab position below. Nothing that uses k may move above this
        ' pair of lines.
        dpi = dpi_.GetValue("LogPixels")
        ' k is the screen scale relative to 96 dpi. At 120 dpi, k = 1.25, and at 144 dpi, k = 1.5.
        k = dpi / 96
        ' Font sizes are divided by k. At 120 dpi, 14.25 pt becomes 11.4 pt and 12 pt becomes 9.6
        ' pt, so the text keeps the pixel height it has at 96 dpi. These lines must run after k is
        ' set above.
        Label1.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' At 144 dpi, k = 1.5 and 12 / 1.5 = 8 pt. The fonts that the Label23, Label40, Label42
        ' and Label49 click handlers assign, including the six engine tab labels, are fixed at
        ' 8.25 pt and are not divided by k.
        Label2.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        ' Label3, Label4, Label5, Label9, Label10 and Label11 receive the AVSettingWindowTab
        ' captions in the loop below. At 120 dpi their 8 pt becomes 8 / 1.25 = 6.4 pt.
        Label3.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

        ' y is also the height PictureBox3_Click restores when it collapses the form from 665. The
        ' expanded view therefore adds 665 - 565 = 100 px, and changing y here changes that
        ' collapsed height as well.
        x = 702
        y = 565
        ' MinimumSize equals the starting size, so the window cannot be made smaller than 702 by
        ' 565. These two values are not scaled by k.
        MinimumSize = New Size(x, y)
        Size = New Size(x, y)
        About.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())


        ' PictureBox2 and PictureBox3 load the same bnext.png. Turning PictureBox3's copy by 90°
        ' gives a second arrow direction without a second file. This has to run after the Load
        ' call above, since before that there is no image to rotate.
        PictureBox3.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)

        ' Panel size scales with k while the panel positions below stay fixed. At 120 dpi this
        ' gives 352.5 by 301.25 before conversion to whole pixels.
        gr_box_location_X = (282 * k)
        ' VB rounds a Double converted to Integer to the nearest whole number, with halves going
        ' to the even neighbour. At 120 dpi, 352.5 becomes 352 and 301.25 becomes 301. At 144 dpi,
        ' 423 stays 423 and 361.5 becomes 362.
        gr_box_location_y = (241 * k)
        ' All panels except GroupBox24 and GroupBox30 share the same position and size, so they
        ' overlap in one spot on the form.
        GroupBox3.Location = New Point(388, 126)
        ' Every panel at 388,126 overlaps the others, so a handler shows one by hiding the rest.
        ' Label42_Click, for example, shows GroupBox29 and sets a fixed list of other panels to
        ' Visible = False. A new panel placed at this spot stays visible under that handler unless
        ' it is added to that list.
        GroupBox3.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox9.Location = New Point(388, 126)
        GroupBox9.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox8.Location = New Point(388, 126)
        GroupBox8.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox6.Location = New Point(388, 126)
        GroupBox6.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox4.Location = New Point(388, 126)
        GroupBox4.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox5.Location = New Point(388, 126)
        GroupBox5.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox7.Location = New Point(388, 126)
        GroupBox7.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox10.Location = New Point(388, 126)
        GroupBox10.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox11.Location = New Point(388, 126)
        GroupBox11.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox12.Location = New Point(388, 126)
        GroupBox12.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox13.Location = New Point(388, 126)
        GroupBox13.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox14.Location = New Point(388, 126)
        GroupBox14.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox15.Location = New Point(388, 126)
        GroupBox15.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox16.Location = New Point(388, 126)
        GroupBox16.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox19.Location = New Point(388, 126)
        GroupBox19.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox20.Location = New Point(388, 126)
        GroupBox20.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox21.Location = New Point(388, 126)
        GroupBox21.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox22.Location = New Point(388, 126)
        GroupBox22.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox23.Location = New Point(388, 126)
        GroupBox23.Size = New Size(gr_box_location_X, gr_box_location_y)
        ' GroupBox24 is placed at x 698 on a form 702 wide, so at most a few pixels of it fall
        ' inside the window until it is moved. RichTextBox1 below uses the same x.
        GroupBox24.Location = New Point(698, 126)
        GroupBox24.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox25.Location = New Point(388, 126)
        GroupBox25.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox27.Location = New Point(388, 126)
        GroupBox27.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox29.Location = New Point(388, 126)
        GroupBox29.Size = New Size(gr_box_location_X, gr_box_location_y)
        ' GroupBox30's top is 536 px down a form that starts 565 px tall. At most 29 px of it can
        ' be in view until PictureBox3_Click raises the height to 665.
        GroupBox30.Location = New Point(288, 536)
        ' GroupBox30 is 110 px wider and 200 px lower than the other panels. At k = 1 that is 392
        ' by 41. The height stays positive only while 241 times k exceeds 200, which means k above
        ' about 0.83, or roughly 80 dpi.
        GroupBox30.Size = New Size(gr_box_location_X + 110, gr_box_location_y - 200)
        ' GroupBox30 and GroupBox31 have their captions cleared. GroupBox31 is the panel that
        ' Label40_Click and Label49_Click show, and its heading text comes from Label48, set to
        ' gsi_text or file_ver_text from the loop below.
        GroupBox30.Text = ""
        GroupBox31.Location = New Point(388, 126)
        GroupBox31.Size = New Size(gr_box_location_X, gr_box_location_y)
        GroupBox31.Text = ""

        ' Button18 is given a location and, further down, a background image, although its size
        ' was set to 0 by 0 above.
        Button18.Location = New Point(190, 37)

        ' The tab labels are spaced 20 px apart at 96 dpi, and both their positions and their
        ' spacing scale with k. At k = 1.25 the values are 356.25, 381.25, 406.25, 431.25 and
        ' 456.25, and the conversion to Integer makes them 356, 381, 406, 431 and 456. Label1 is
        ' not moved here.
        Label2.Location = New Point(3, CType((285 * k), Integer))
        Label18.Location = New Point(3, CType((305 * k), Integer))
        Label19.Location = New Point(3, CType((325 * k), Integer))
        Label20.Location = New Point(3, CType((345 * k), Integer))
        Label21.Location = New Point(3, CType((365 * k), Integer))

        ComboBox3.Location = New Point(6, 156)


        ' RichTextBox1 is the in-window log that copy_av_bases_ and Button21_Click append entries
        ' to. Its width follows k through gr_box_location_X, while its height stays 70 px.
        RichTextBox1.Location = New Point(698, 380)
        RichTextBox1.Size = New Size(gr_box_location_X, 70)

        ' These sizes are plain pixels and are not multiplied by k. Label15, Label24, Label25,
        ' Label28, Label39, Label43 and Label44 get their text in the loop below. The values are
        ' capped at 200, 100, 200, 200, 400, 300 and 400 characters respectively.
        Label15.Size = New Size(280, 107)
        Label24.Size = New Size(280, 107)
        Label25.Size = New Size(280, 107)
        Label26.Size = New Size(280, 107)
        Label28.Size = New Size(280, 107)
        Label39.Size = New Size(280, 107)
        Label43.Size = New Size(280, 107)
        Label44.Size = New Size(280, 107)
        Label76.Size = New Size(280, 107)
        Label78.Size = New Size(280, 107)

        ' Label94, Label99 and Label27 receive LoggingMainWindowText3, PleaseSelectLevel3 and
        ' WhatCopyMessage1 in the loop. Label41, at 67 px high, receives WAScanOldFiles1.
        Label94.Size = New Size(285, 107)
        Label99.Size = New Size(285, 107)
        Label27.Size = New Size(285, 107)
        Label41.Size = New Size(285, 67)

        ' Each Yes button sits left of its No button. The Me.Label.Yes caption goes to
        ' RadioButton27 (x 10) and RadioButton29 (x 31), and the Me.Label.No caption goes to
        ' RadioButton26 (x 68) and RadioButton28 (x 89). Label42_Click checks RadioButton29 for a
        ' stored AskPassword of 1, and Button21_Click writes 1 when RadioButton29 is checked.
        RadioButton26.Location = New Point(68, 170)
        RadioButton27.Location = New Point(10, 170)
        RadioButton28.Location = New Point(89, 133)
        RadioButton29.Location = New Point(31, 133)

        On Error Resume Next

        ' The file is read from the program folder, like the skin images above. Encoding.Default
        ' is the system ANSI code page, so the file must be saved in that code page for non-ASCII
        ' captions to read correctly. If the file cannot be opened, the error is skipped and no
        ' captions are loaded.
        fileReader = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Skin\localization.loc", System.Text.Encoding.Default)
        ' stringReader holds one line at a time and string2 the value cut from it, and both are
        ' reused by every branch. Processes1, Drivers_and_Services1, the first
        ' AntivirusNotRunning2 branch, GSI_label_text, FileVersion_label_text and
        ' AntivirusNotInstalled assign Mid directly and leave string2 untouched.
        Dim stringReader As String
        Dim string2 As String
        Dim replace As Short

        ' Every line of the localization file is tested against every key below, with no Else
        ' between the tests, so one line can fill several targets. A key matches as Like "*Key*",
        ' that is, anywhere in the line, including inside the value text after "=". A key that is
        ' contained in a longer key also fires on that longer key's line. When a key occurs on
        ' several lines, the last one in the file wins, except for the keys that append to an
        ' earlier part.
        Do Until fileReader Is Nothing OrElse fileReader.EndOfStream
            ' ReadLine returns the line without its line end, so a value carries no trailing CR or
            ' LF. The Chr(13) separators in the multi-part messages below are added by the code,
            ' not read from the file.
            stringReader = fileReader.ReadLine()

            If stringReader Like "*Processes1*" Then
                ' Value rule used by every branch: the text after the first "=", cut to the length
                ' given to Mid. For "MainWindowTab1=Main", InStr returns 15, Mid starts at 16 and
                ' yields "Main". A value that itself contains "=" keeps everything after the first
                ' one. A line with no "=" gives InStr 0, so Mid starts at 1 and the whole line,
                ' key included, becomes the value.
                replace = InStr(1, stringReader, "=")
                ' Mid's third argument caps the value. Here the cap is 200 characters, so a
                ' 250-character value keeps its first 200 and a shorter one is taken whole. The
                ' caps differ by key, from 100 up to 1000 characters for the performance wizard
                ' texts.
                Processes1 = Mid(stringReader, replace + 1, 200)
            End If

            If stringReader Like "*Drivers_and_Services1*" Then
                replace = InStr(1, stringReader, "=")
                Drivers_and_Services1 = Mid(stringReader, replace + 1, 200)
            End If

            ' FATooltip1 assigns a fresh value and FATooltip2 appends to it after a bare carriage
            ' return. FATooltip1 must therefore come before FATooltip2 in the file, or the second
            ' part is overwritten.
            If stringReader Like "*FATooltip1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                ' linklabel1_tooltip is what LinkLabel1_MouseHover shows, under the title
                ' tooltip_help taken from the Help1 line. With both FATooltip lines present, the
                ' tooltip has two lines split by Chr(13).
                linklabel1_tooltip = string2
            End If

            If stringReader Like "*FATooltip2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                linklabel1_tooltip = linklabel1_tooltip & Chr(13) & string2
            End If

            If stringReader Like "*AVCoreToolTip1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                ' LinkLabel2_MouseHover shows this text on LinkLabel2, also titled with
                ' tooltip_help. The caption of LinkLabel2 itself comes from the AVCore2 line
                ' further down.
                linklabel1_av_core_tooltip = string2
            End If

            If stringReader Like "*TurnOffIfSizeMoreThat1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                TurnOffIfSizeMoreThat = string2
            End If

            If stringReader Like "*VeryOldVersion1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                VeryOldVersion1 = string2
            End If

            If stringReader Like "*ProcessNotFound1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                ProcessNotFound1 = string2
            End If

            If stringReader Like "*DownloadNewVer*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                DownloadNewVer = string2
            End If

            If stringReader Like "*VeryOldVersion2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                VeryOldVersion2 = string2
            End If

            If stringReader Like "*MainWindowTab1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Label1 takes the MainWindowTab1 caption in the 14.25 pt font divided by k set
                ' above. The other five tab captions below use 12 pt divided by k.
                Label1.Text = string2
            End If
            If stringReader Like "*MainWindowTab2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' MainWindowTab2 to MainWindowTab6 fill Label2, Label18, Label19, Label20 and
                ' Label21 in that order. This matches their top-to-bottom positions of 285 to 365
                ' times k set above.
                Label2.Text = string2
            End If
            If stringReader Like "*MainWindowTab3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label18.Text = string2
            End If
            If stringReader Like "*MainWindowTab4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label19.Text = string2
            End If
            If stringReader Like "*MainWindowTab5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label20.Text = string2
            End If
            If stringReader Like "*MainWindowTab6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Label21 is the tab whose click runs gsi_parser and whose hover turns it aqua.
                Label21.Text = string2
            End If
            If stringReader Like "*AVSettingWindowTab1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' AVSettingWindowTab1 to AVSettingWindowTab6 fill Label3, Label4, Label5, Label9,
                ' Label10 and Label11. These are the six labels given the 8 pt font divided by k
                ' above.
                Label3.Text = string2

            End If
            If stringReader Like "*AVSettingWindowTab2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label4.Text = string2
            End If

            If stringReader Like "*NoGSI_File_open*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Because every test runs on every line, the order of the tests in this loop does
                ' not change which field a key fills. Only the order of lines in the file matters,
                ' and only for keys that append to an earlier part or share a target.
                NoGSI_File_open = string2
            End If

            If stringReader Like "*AVSettingWindowTab3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label5.Text = string2
            End If
            If stringReader Like "*AVSettingWindowTab4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label9.Text = string2
            End If
            If stringReader Like "*AVSettingWindowTab5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label10.Text = string2
            End If


            If stringReader Like "*AVSettingWindowTab6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label11.Text = string2
            End If


            If stringReader Like "*2DaysButton1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' 2DaysButton1 and 7DaysButton1 fill RadioButton1 and RadioButton2, capped at 100
                ' characters each.
                RadioButton1.Text = string2
            End If
            If stringReader Like "*7DaysButton1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                RadioButton2.Text = string2
            End If
            If stringReader Like "*ErrorTracesOn*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                error_traces_on = string2
            End If
            ' AntivirusNotRunning2 is handled twice in this loop. The same line fills
            ' av_not_running here with at most 100 characters of the value, and
            ' AntivirusNotRunning2 further down with at most 200.
            If stringReader Like "*AntivirusNotRunning2*" Then
                replace = InStr(1, stringReader, "=")

                av_not_running = Mid(stringReader, replace + 1, 100)
            End If

            If stringReader Like "*GSI_label_text*" Then
                replace = InStr(1, stringReader, "=")
                ' Label40_Click shows gsi_text on Label48, and Label49_Click shows file_ver_text
                ' from the next test. Button23_Click then opens Parser or FileVersions according
                ' to gsi_, which those two handlers set to 1 and 0.
                gsi_text = (Mid(stringReader, replace + 1, 300))
            End If
            If stringReader Like "*FileVersion_label_text*" Then
                replace = InStr(1, stringReader, "=")
                file_ver_text = (Mid(stringReader, replace + 1, 300))
            End If

            If stringReader Like "*AntivirusNotInstalled*" Then
                replace = InStr(1, stringReader, "=")
                not_installed = (Mid(stringReader, replace + 1, 100))
            End If

            If stringReader Like "*EngineWindowTab1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' The six EngineWindowTab captions go to Label8, Label7, Label6, Label12, Label13
                ' and Label14, not in numeric order. Label42_Click sets these same six labels to
                ' regular weight when it makes Label42 bold.
                Label8.Text = string2
            End If
            If stringReader Like "*EngineWindowTab2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label7.Text = string2
            End If
            If stringReader Like "*EngineWindowTab3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label6.Text = string2
            End If
            If stringReader Like "*EngineWindowTab4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label12.Text = string2
            End If

            If stringReader Like "*EngineWindowTab5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label13.Text = string2
            End If
            If stringReader Like "*EngineWindowTab6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label14.Text = string2
            End If


            If stringReader Like "*FileAV_Ask_Password_WindowTab1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Label42 is the AskPassword tab. Its click shows GroupBox29 with RadioButton28
                ' and RadioButton29 and selects one of them from the stored value.
                Label42.Text = string2
            End If
            '------------------------------------------------Bases------------  

            If stringReader Like "*BasesCopyDone1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' copy_av_bases_ puts BasesCopyDone1 in front of the copy folder path, followed by
                ' '' and a period. It uses this text in the tray balloon, the success message,
                ' RichTextBox1 and logs.txt, and up to 200 characters of the value are kept.
                BasesCopyDone1 = string2
            End If

            If stringReader Like "*BasesBeforeUpdate1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                BasesBeforeUpdate1 = string2
            End If

            If stringReader Like "*BasesAfterUpdate1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                BasesAfterUpdate1 = string2
            End If

            If stringReader Like "*BasesDelta1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                BasesDelta1 = string2
            End If
            If stringReader Like "*BasesCopyDone2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' BasesCopyDone2 appears only as the second line of the success message box, after
                ' a vbCr. The balloon, RichTextBox1 and logs.txt put the date there instead.
                BasesCopyDone2 = string2
            End If

            If stringReader Like "*Update_compl1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                update_done = string2
            End If

            If stringReader Like "*BetaSource1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                BetaSource1 = string2
            End If

            If stringReader Like "*BetaSource2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                BetaSource2 = string2
            End If
            If stringReader Like "*Un_software_detected1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Un_software_detected1 = string2
            End If
            If stringReader Like "*FolderExist1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' copy_av_bases_ joins FolderExist1 and FolderExist2 with two vbCr into the
                ' overwrite question it asks when copy_of_bases already exists in the chosen
                ' folder. A No answer returns the user to the folder picker.
                FolderExist1 = string2
            End If
            If stringReader Like "*FolderExist2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                FolderExist2 = string2
            End If

            ' The key contains a space, which Like treats as a literal character. The file line
            ' must therefore contain "Custom_dir_Security Analyzer" with the space, not with an
            ' underscore.
            If stringReader Like "*Custom_dir_Security Analyzer*" Then
                replace = InStr(1, stringReader, "=")
                ' Label46_Click later replaces this caption with the folder picked in
                ' FolderBrowserDialog2. ComboBox6_SelectionChangeCommitted shows Label46 only when
                ' entry index 3 is chosen, so the caption set here is what the user sees on that
                ' entry until a folder is picked.
                string2 = Mid(stringReader, replace + 1, 200)
                ' The Security Analyzer folder caption is shown on Label46 and also kept in
                ' Custom_dir_Security_Analyzer.
                Label46.Text = string2
                Custom_dir_Security_Analyzer = string2
            End If
            If stringReader Like "*Show_traces_MSG1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' Referring to Option_ here goes through its default form instance, so the
                ' settings form is created during this loop, before Button19_Click shows it with
                ' ShowDialog. Its labels then already carry the loaded captions.
                Option_.Label9.Text = string2
            End If
            If stringReader Like "*Bases7days1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Label15.Text = string2
            End If

            If stringReader Like "*File_AV_Text*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                file_av_text = string2
            End If

            If stringReader Like "*Web_AV_Text*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                web_av_text = string2
            End If

            If stringReader Like "*Mail_AV_Text*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                mail_av_text = string2
            End If

            '------------------------------------------------Main----------------
            If stringReader Like "*QuarantineScan1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' QuarantineScan1 on Label24 is capped at 100 characters, while the neighbouring
                ' BattaryLevel1 and FullScanComplited1 take up to 200.
                Label24.Text = string2
            End If

            If stringReader Like "*BattaryLevel1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Label25.Text = string2
            End If

            If stringReader Like "*FullScanComplited1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Label28.Text = string2
            End If

            If stringReader Like "*Distonation_Foldrt_not_selected1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' distonation_not_selected is the balloon text copy_av_bases_ shows, followed by
                ' two vbCr, after its 10 s wait when no planned folder is set.
                distonation_not_selected = string2
            End If

            If stringReader Like "*StrangeFileDetected1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                StrangeFileDetected1 = string2
            End If
            If stringReader Like "*StrangeFileDetected2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                StrangeFileDetected2 = string2
            End If
            If stringReader Like "*StrangeFileDetected3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                StrangeFileDetected3 = string2
            End If
            If stringReader Like "*SetRepotsFolder1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label32.Text = string2
            End If
            If stringReader Like "*SetRepotsFolder2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label31.Text = string2
            End If

            If stringReader Like "*LinkURL1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' LinkURL1 ends up as LinkLabel4's text, and LinkLabel4_LinkClicked passes that
                ' text straight to Process.Start. Whatever this line holds is therefore what a
                ' click on the link opens.
                LinkURL1 = string2

            End If
            ' This sits outside any If, so it runs on every pass of the loop, not only on the
            ' LinkURL1 line. LinkLabel4 ends up with LinkURL1 as it stands after the last line of
            ' the file.
            LinkLabel4.Text = LinkURL1

            If stringReader Like "*LanguageSettingsGetOtherLanguage1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                LanguageSettingsGetOtherLanguage1 = string2

            End If

            If stringReader Like "*ReadOnlyMessage1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                ' read_only_message is the warning copy_av_bases_ shows when its scratch file
                ' _temp_cp.tmp is not found after the 2 s wait. The user then returns to the
                ' folder picker, and the value keeps up to 400 characters.
                read_only_message = string2
            End If

            If stringReader Like "*VirtualKeyboard1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label34.Text = string2
            End If

            If stringReader Like "*VirtualKeyboard2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)

            End If

            If stringReader Like "*PerformanceTest1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Button22 gets its caption here. A click on it disables the button and starts the
                ' eight DoWork_performance threads.
                Button22.Text = string2
            End If

            If stringReader Like "*Help1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' The Help1 text is the caption of Button20 and is also kept in tooltip_help.
                Button20.Text = string2
                tooltip_help = string2
            End If

            If stringReader Like "*HelpFileNotFound1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Button20_Click joins help_err1 and help_err2 with vbCr in the message it shows
                ' when skin\help.chm is missing. That message box is titled with error_, which is
                ' read a few lines below.
                help_err1 = string2
            End If

            If stringReader Like "*HelpFileNotFound2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                help_err2 = string2
            End If

            If stringReader Like "*error_window*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' error_ is the title of the error boxes. copy_av_bases_ uses it at copy_failed
                ' together with Err.Description, and Button20_Click uses it for the missing help
                ' file.
                error_ = string2
            End If

            If stringReader Like "*MailAVPassword1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label36.Text = string2
            End If

            If stringReader Like "*WebAVPassword1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label37.Text = string2
            End If

            If stringReader Like "*BootSectors1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Label39.Text = string2
            End If

            ' msg_cb is built from three parts joined by Chr(13). msg_cb1 replaces the whole text,
            ' so it has to precede msg_cb2 and msg_cb3 in the file. A part that comes before
            ' msg_cb1 is lost.
            If stringReader Like "*msg_cb1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                ' msg_cb is the first question copy_av_bases_ asks on an interactive run, titled
                ' with ktu rather than window_title. Yes copies into copy_of_bases under ktu_root
                ' with no picker. No goes to the saved or picked folder.
                msg_cb = string2
            End If
            If stringReader Like "*msg_cb2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                msg_cb = msg_cb & Chr(13) & string2
            End If
            If stringReader Like "*msg_cb3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                msg_cb = msg_cb & Chr(13) & string2
            End If

            If stringReader Like "*FAScanOldFiles1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                Label43.Text = string2
            End If

            If stringReader Like "*WAScanOldFiles1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                Label41.Text = string2
            End If

            If stringReader Like "*MainSettingsWindow1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Label44.Text = string2

            End If

            If stringReader Like "*newFiles*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                newFiles = string2
                ' newFiles is kept in the variable and also shown on Option_.Label7. detect and
                ' block below are handled the same way for their check boxes.
                Option_.Label7.Text = newFiles
            End If
            If stringReader Like "*Detect1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                detect = string2
                Option_.CheckBox3.Text = detect
            End If
            ' "*Block*" matches any line containing "Block" anywhere, value text included. Block
            ' is therefore the broadest key in this loop.
            If stringReader Like "*Block*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                block = string2
                Option_.CheckBox4.Text = block
            End If
            If stringReader Like "*DetectAll1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Option_.CheckBox6.Text = string2
            End If
            If stringReader Like "*Terminate1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Option_.CheckBox5.Text = string2
            End If


            If stringReader Like "*PerformanceWizzard1_1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                ' The performance wizard texts take up to 1000 characters, the largest cap in this
                ' loop. The three parts of each wizard step are kept in separate fields and are
                ' not joined here.
                performance_wizzard_Text = string2
            End If
            If stringReader Like "*PerformanceWizzard1_2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                performance_wizzard_Text2 = string2
            End If
            If stringReader Like "*PerformanceWizzard1_3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                performance_wizzard_Text3 = string2
            End If
            If stringReader Like "*PerformanceWizzard2_1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                PerformanceWizzard2_1 = string2
            End If
            If stringReader Like "*PerformanceWizzard2_2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                PerformanceWizzard2_2 = string2
            End If
            If stringReader Like "*PerformanceWizzard2_3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                PerformanceWizzard2_3 = string2
            End If
            If stringReader Like "*PerformanceWizzardNextButton*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                ' performance_wizzard is also reached through its default form instance, like
                ' Option_, so its buttons and title get their captions before the wizard is first
                ' shown.
                performance_wizzard.Button1.Text = string2
            End If
            If stringReader Like "*PerformanceWizzardCancelButton*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                performance_wizzard.Button2.Text = string2
            End If
            If stringReader Like "*PerformanceWizzardDetals1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                LinkLabel5.Text = string2
            End If
            If stringReader Like "*PerformanceWizzardText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                ' PerformanceWizzardText1 becomes the wizard window's own title, while the Next
                ' and Cancel lines above set its Button1 and Button2.
                performance_wizzard.Text = string2
            End If
            If stringReader Like "*UnavialableWhenKIS8_Installed1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                ' UnavialableWhenKIS8_Installed1 to 3 are stored in three separate fields, each
                ' filled from its own line with no joining.
                UnavialableWhenKIS8_Installed1 = string2
            End If
            If stringReader Like "*UnavialableWhenKIS8_Installed2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                UnavialableWhenKIS8_Installed2 = string2
            End If
            If stringReader Like "*UnavialableWhenKIS8_Installed3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 1000)
                UnavialableWhenKIS8_Installed3 = string2
            End If
            If stringReader Like "*AVEngineWindowSettings1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' AVEngineWindowSettings1 to AVEngineWindowSettings7 fill Label67, Label66,
                ' Label65, Label64, Label61, Label62 and Label63. The first four run downward in
                ' number and the last three upward.
                Label67.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label66.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label65.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label64.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label61.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label62.Text = string2
            End If
            If stringReader Like "*AVEngineWindowSettings7*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label63.Text = string2
            End If
            If stringReader Like "*OtherToolsMenu1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' OtherToolsMenu1 and OtherToolsMenu2 caption Label22 and Label23. Label23_Click
                ' makes Label23 bold and Label22 regular, so the two work as a pair.
                Label22.Text = string2
            End If
            If stringReader Like "*OtherToolsMenu2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label23.Text = string2
            End If
            If stringReader Like "*FAHeuristicAnalizer1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' FAHeuristicAnalizer1 to FAHeuristicAnalizer4 fill Label52, Label51, Label33 and
                ' Label53. The level text that follows goes to Label16 with a 300-character cap.
                Label52.Text = string2
            End If
            If stringReader Like "*FAHeuristicAnalizer2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label51.Text = string2
            End If
            If stringReader Like "*FAHeuristicAnalizer3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label33.Text = string2
            End If
            If stringReader Like "*FAHeuristicAnalizer4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label53.Text = string2
            End If
            If stringReader Like "*FAHeuristicAnalizerLevel1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                Label16.Text = string2
            End If
            If stringReader Like "*SelectButton1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Button7.Text = string2
            End If

            ' File_AV_name is also written by CheckBox2Text, CheckBox1Text, AVCore2,
            ' MainLocalization1 and MainLocalization2. After the loop it holds the value of
            ' whichever of these lines appears last in the file, not the FA2 caption.
            If stringReader Like "*FA2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                File_AV_name = string2
                ' The FA2 value becomes LinkLabel1's caption, and hovering over LinkLabel1 shows
                ' linklabel1_tooltip from the FATooltip lines.
                LinkLabel1.Text = File_AV_name
            End If
            If stringReader Like "*CheckBox2Text*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                File_AV_name = string2
                ' CheckBox2Text and CheckBox1Text caption RadioButton23 and RadioButton24, despite
                ' the CheckBox in their key names.
                RadioButton23.Text = string2
            End If

            If stringReader Like "*CheckBox1Text*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                File_AV_name = string2
                RadioButton24.Text = string2
            End If

            If stringReader Like "*AVCore2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                File_AV_name = string2
                ' AVCore2 sets the caption of LinkLabel2, whose tooltip comes from AVCoreToolTip1.
                LinkLabel2.Text = File_AV_name
            End If

            If stringReader Like "*MainLocalization1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                File_AV_name = string2
                ' Label72 shares the hover and leave handlers of Label49, Label68, Label70 and
                ' Label71. Those handlers turn the hovered label aqua and call mouse_leave.
                Label72.Text = File_AV_name
            End If
            If stringReader Like "*MainLocalization2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' MainLocalization2 fills no control here. Its only effect in this loop is on
                ' File_AV_name.
                File_AV_name = string2
            End If

            If stringReader Like "*MakeCopy1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                ' make_copy is the question copy_av_bases_ asks after a folder is picked, titled
                ' with window_title. A No answer returns the user to the picker.
                make_copy = string2
            End If
            If stringReader Like "*MakeCopy2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                make_copy2 = string2
            End If

            If stringReader Like "*MakeCopyWindowTitle1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                window_title = string2
            End If

            If stringReader Like "*FolderBrowserDialog1Description*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                ' copy_av_bases_ sets this text as FolderBrowserDialog1's description each time it
                ' opens the picker.
                FolderBrowserDialog1Description = string2
            End If

            If stringReader Like "*LanguageSettingsSwithToEnglish1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Label78.Text = string2
            End If

            If stringReader Like "*MainLocalization3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label68.Text = string2
            End If
            '-------Option_-----
            If stringReader Like "*InformationString*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Information is the title that copy_av_bases_ gives to its missing-product error,
                ' its read-only warning and its success message.
                Information = string2
            End If

            If stringReader Like "*ErrorCopyBases_AV_not_found*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' copy_av_bases_ shows this text after ktu and a space when generation is 0. It
                ' then leaves through its common exit, which still stores delta.
                ErrorCopyBases_AV_not_found = string2
            End If

            If stringReader Like "*FileAV_ask_psw_Text1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                Label29.Text = string2
            End If

            If stringReader Like "*Me.Label.Yes*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' The Yes caption goes to seven radio buttons on Option_ (1, 3, 5, 7, 9, 11 and
                ' 15) and to nine on this form. The No branch below fills Option_'s partners 2, 4,
                ' 6, 8, 10, 12 and 16.
                Option_.RadioButton1.Text = string2
                Option_.RadioButton3.Text = string2
                Option_.RadioButton5.Text = string2
                Option_.RadioButton7.Text = string2
                Option_.RadioButton9.Text = string2
                Option_.RadioButton11.Text = string2
                Option_.RadioButton15.Text = string2
                RadioButton3.Text = string2
                RadioButton6.Text = string2
                RadioButton8.Text = string2
                RadioButton12.Text = string2
                RadioButton14.Text = string2
                RadioButton16.Text = string2
                RadioButton18.Text = string2
                RadioButton29.Text = string2
                RadioButton27.Text = string2

                ' yes and no (below) keep the two captions in fields as well as on the buttons.
                yes = string2
            End If
            If stringReader Like "*Me.Label.No*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.RadioButton2.Text = string2
                Option_.RadioButton4.Text = string2
                Option_.RadioButton6.Text = string2
                Option_.RadioButton8.Text = string2
                Option_.RadioButton10.Text = string2
                Option_.RadioButton12.Text = string2
                Option_.RadioButton16.Text = string2
                RadioButton4.Text = string2
                RadioButton5.Text = string2
                RadioButton7.Text = string2
                RadioButton11.Text = string2
                RadioButton13.Text = string2
                RadioButton15.Text = string2
                RadioButton17.Text = string2
                RadioButton28.Text = string2
                RadioButton26.Text = string2
                no = string2

            End If

            If stringReader Like "*ScheduleTask1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.GroupBox3.Text = string2
            End If
            If stringReader Like "*ScheduleCopyBasesAfterUpdate1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.RadioButton13.Text = string2
            End If
            If stringReader Like "*ScheduleCopyBasesManual1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.RadioButton14.Text = string2
            End If
            If stringReader Like "*ScheduleCopyBasesWhen1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label10.Text = string2
            End If
            If stringReader Like "*ScheduleCopyBases1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label6.Text = string2
            End If
            If stringReader Like "*ScheduleCopyBases2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.LinkLabel1.Text = string2
            End If
            If stringReader Like "*EnableAnimation1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' EnableAnimation1 and EnableAnimation2 caption Option_.Label1 and Option_.Label2.
                ' The animation itself is governed by use_animation, which is read after the loop.
                ' With use_animation at 1, KTU2_Deactivate sets opacity 0.5 and KTU2_Activated
                ' adds 0.01 fifty times.
                Option_.Label1.Text = string2
            End If
            If stringReader Like "*EnableSound1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label3.Text = string2
            End If
            If stringReader Like "*UseTransparent1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.CheckBox1.Text = string2
            End If
            If stringReader Like "*EnableAnimation2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label2.Text = string2
            End If
            If stringReader Like "*WindowColor1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.LinkLabel2.Text = string2
            End If
            If stringReader Like "*EnableTray1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label4.Text = string2
            End If
            If stringReader Like "*VisualText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.GroupBox1.Text = string2
            End If
            If stringReader Like "*AutoRun1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Option_.Label8.Text = string2
            End If
            If stringReader Like "*AutoRun2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Option_.CheckBox2.Text = string2
            End If
            If stringReader Like "*WhatCopyMessage1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Label27.Text = string2
            End If
            If stringReader Like "*RunIfTaskSkiped1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.Label5.Text = string2
            End If
            If stringReader Like "*VisualText2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Option_.GroupBox2.Text = string2
            End If
            If stringReader Like "*OptionTitle*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' OptionTitle becomes the title bar text of the Option_ form.
                Option_.Text = string2
            End If

            If stringReader Like "*EnableLogging*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Label70 and Label71 are in the same hover and leave handler list as Label49, so
                ' their captions turn aqua on hover.
                Label70.Text = string2
            End If
            If stringReader Like "*DisableLogging*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label71.Text = string2
            End If

            If stringReader Like "*DesignedFor*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                for_ = string2
            End If

            If stringReader Like "*OtherToolsMenuText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                OtherToolsMenuText1 = string2
            End If
            If stringReader Like "*OtherToolsMenuText2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                OtherToolsMenuText2 = string2
            End If
            If stringReader Like "*OtherToolsMenuText3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                OtherToolsMenuText3 = string2
            End If

            If stringReader Like "*ParserToolMenuText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                ParserToolMenuText1 = string2
            End If

            If stringReader Like "*TerminateProcessButtonOK*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                TerminateProcessButtonOK = string2
            End If

            If stringReader Like "*TerminateProcessButtonCancel*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                TerminateProcessButtonCancel = string2
            End If


            If stringReader Like "*TerminateProcessText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                TerminateProcessText1 = string2
            End If
            If stringReader Like "*TerminateProcessText2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                TerminateProcessText2 = string2
            End If

            If stringReader Like "*OkButtonText*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' The same OK caption goes to AboutBox1 and to most buttons of this form. Adding a
                ' button that should read OK means adding it to this list.
                AboutBox1.OKButton.Text = string2
                Button1.Text = string2
                Button2.Text = string2
                Button3.Text = string2
                Button4.Text = string2
                Button6.Text = string2
                Button9.Text = string2
                Button5.Text = string2
                Button8.Text = string2
                Button10.Text = string2
                Button11.Text = string2
                Button12.Text = string2
                Button13.Text = string2
                Button13.Text = string2
                Button15.Text = string2
            End If
            If stringReader Like "*CancelButtonText*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' Only Option_.Button2 receives the Cancel caption. No button on this form is set
                ' here.
                Option_.Button2.Text = string2

            End If
            If stringReader Like "*LanguageSettingsMainWindowText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                LanguageSettingsMainWindowText1 = string2
                Label76.Text = string2
            End If
            If stringReader Like "*LoggingMainWindowText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label96.Text = string2
            End If

            If stringReader Like "*LoggingMainWindowText3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label94.Text = string2
            End If
            If stringReader Like "*PleaseSelectLevel1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Label97.Text = string2
            End If
            If stringReader Like "*PleaseSelectLevel3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                Label99.Text = string2
            End If
            If stringReader Like "*TurnOffTraces1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                RadioButton20.Text = string2
            End If
            If stringReader Like "*TurnOffTraces2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                RadioButton19.Text = string2
            End If
            If stringReader Like "*TurnOffTraces3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                RadioButton25.Text = string2
            End If
            If stringReader Like "*LoggingMainWindowTurnOffText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 300)
                Label110.Text = string2
            End If
            If stringReader Like "*ReportStoreFolderChangeDone*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ReportStoreFolderChangeDone = string2
            End If
            If stringReader Like "*NothingToDo1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ' NothingToDo and NothingToDo2 come from separate keys. "*NothingToDo1*" does not
                ' match the NothingToDo2 line, so the two do not overwrite each other.
                NothingToDo = string2
            End If
            ' AboutKIS1 starts the text and AboutKIS2 appends after a carriage return. As with the
            ' other two-part messages, the order in the file matters.
            If stringReader Like "*AboutKIS1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                AboutKIS = string2
            End If
            If stringReader Like "*AboutKIS2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                AboutKIS = AboutKIS & Chr(13) & string2
            End If
            If stringReader Like "*AboutKAV*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 400)
                AboutKAV = string2
            End If

            If stringReader Like "*NothingToDo2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                NothingToDo2 = string2
            End If


            If stringReader Like "*ReportStoreFolderSelectNewFolderDialogDescription*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ReportStoreFolderSelectNewFolderDialogDescription = string2
            End If
            If stringReader Like "*BasesStoreFolderSelectNewFolderDialogDescription*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                BasesStoreFolderSelectNewFolderDialogDescription = string2
            End If

            If stringReader Like "*SettingsChanged1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' Button21_Click joins SettingsChanged and SettingsChanged2 (next test) with vbCr.
                ' It writes them to RichTextBox1, its message box and logs.txt after it stores
                ' AskPassword.
                SettingsChanged = string2
            End If
            If stringReader Like "*SettingsChanged2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                SettingsChanged2 = string2
            End If

            If stringReader Like "*WrongAntivirusVersion1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' The four WrongAntivirusVersion lines go to fields named unselectable1 to
                ' unselectable4, so the key names and the field names differ.
                unselectable1 = string2
            End If
            If stringReader Like "*WrongAntivirusVersion2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                unselectable2 = string2
            End If
            If stringReader Like "*WrongAntivirusVersion3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                unselectable3 = string2
            End If
            If stringReader Like "*WrongAntivirusVersion4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                unselectable4 = string2
            End If
            If stringReader Like "*LanguageSettingsSwithErrorMessage1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                LanguageSettingsSwithErrorMessage1 = string2
            End If
            If stringReader Like "*LanguageSettingsSwithErrorMessage2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                LanguageSettingsSwithErrorMessage2 = string2
            End If
            If stringReader Like "*LanguageSettingsSwithErrorMessage3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                LanguageSettingsSwithErrorMessage3 = string2
            End If
            If stringReader Like "*LanguageSettingsSwithErrorMessage4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                LanguageSettingsSwithErrorMessage4 = string2
            End If
            If stringReader Like "*EnglishCheckBox*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                RadioButton22.Text = string2
            End If

            If stringReader Like "*DefaultCheckBox*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                RadioButton21.Text = string2
            End If


            If stringReader Like "*TracesON1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                logs_on = string2
            End If

            If stringReader Like "*TracesON2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                logs_on2 = string2
            End If
            If stringReader Like "*TracesOff*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TracesOff = string2
            End If
            ' file_not_found is written by both ProgramFileNotFound1 and ProgramFileNotFound2, so
            ' it ends with the later of the two lines. The numbered variables keep their own
            ' values.
            If stringReader Like "*ProgramFileNotFound1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                file_not_found = string2
                ProgramFileNotFound1 = string2

            End If
            If stringReader Like "*ProgramFileNotFound2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                file_not_found = string2
                ProgramFileNotFound2 = string2

            End If
            If stringReader Like "*AntivirusNotRunning1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                AntivirusNotRunning1 = string2

            End If
            If stringReader Like "*AntivirusNotRunning2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                AntivirusNotRunning2 = string2

            End If
            If stringReader Like "*TraceFileEnable1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFileEnable1 = string2

            End If
            If stringReader Like "*TraceFileEnable2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFileEnable2 = string2

            End If
            If stringReader Like "*TraceFileEnable3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFileEnable3 = string2

            End If
            If stringReader Like "*TraceFileEnable4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFileEnable4 = string2

            End If
            If stringReader Like "*Performance1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Performance1 = string2
                ' Performance1 is kept in its variable and is also the caption of GroupBox24.
                GroupBox24.Text = Performance1
            End If
            If stringReader Like "*AntivirusFail1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                AntivirusFail1 = string2

            End If
            If stringReader Like "*AntivirusFail2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                AntivirusFail2 = string2

            End If
            If stringReader Like "*TraceFilesFound1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFilesFound1 = string2

            End If
            If stringReader Like "*TraceFilesFound2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TraceFilesFound2 = string2

            End If
            If stringReader Like "*TracesWillBeOff1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                ' TracesWillBeOff1 shares the 340-character cap with the DmpFiles and LogFiles
                ' parts below.
                TracesWillBeOff1 = string2

            End If
            ' DmpFiles1 restarts dmp_files, and each part ends in Chr(13). DmpFiles3 adds a second
            ' Chr(13), which leaves a blank line after the block. With all three lines present the
            ' result reads part1 CR part2 CR part3 CR CR.
            If stringReader Like "*DmpFiles1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                dmp_files = string2 & Chr(13)
            End If
            If stringReader Like "*DmpFiles2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                dmp_files = dmp_files & string2 & Chr(13)
            End If
            If stringReader Like "*DmpFiles3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                dmp_files = dmp_files & string2 & Chr(13) & Chr(13)
            End If

            ' LogFiles1 restarts log_files, and LogFiles2 to LogFiles4 append, each part ending in
            ' Chr(13). A LogFiles2..4 line placed before LogFiles1 is discarded when LogFiles1 is
            ' read.
            If stringReader Like "*LogFiles1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                log_files = string2 & Chr(13)
            End If
            If stringReader Like "*LogFiles2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                log_files = log_files & string2 & Chr(13)
            End If
            If stringReader Like "*LogFiles3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                log_files = log_files & string2 & Chr(13)
            End If
            If stringReader Like "*LogFiles4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 340)
                log_files = log_files & string2 & Chr(13)
            End If

            If stringReader Like "*SelfProtectionEnabled*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                SelfProtectionEnabled = string2

            End If

            If stringReader Like "*Custom_ComboBox6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                Custom_ComboBox6 = string2
                ' Each matching line adds one entry to ComboBox6. Custom_ComboBox6 keeps only the
                ' last such value.
                ComboBox6.Items.Add(string2)
            End If
            If stringReader Like "*SelfProtectionDisabled*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                SelfProtectionDisabled = string2

            End If

            If stringReader Like "*AntivirusStatus1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' AntivirusStatus1, AntivirusStatus2 and AntivirusStatus4 fill running,
                ' not_running and half_running. No AntivirusStatus3 key is read in this loop.
                running = string2

            End If

            If stringReader Like "*AntivirusStatus2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                not_running = string2

            End If
            If stringReader Like "*AntivirusStatus4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                half_running = string2

            End If
            If stringReader Like "*AboutText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                about_1 = string2
                ' AboutText1 is kept in about_1 and also becomes the caption of
                ' ToolStripMenuItem1.
                ToolStripMenuItem1.Text = about_1

            End If

            ' "Settings1" is also contained in "AVEngineWindowSettings1", so that line sets
            ' Button19 and menu item 2 as well as Label67. Whichever of the two lines comes later
            ' in the file decides these captions. Item(2), like Item(0) below, is picked by
            ' position, so reordering ContextMenuStrip1 in the designer changes which entry
            ' receives the caption. A strip with fewer than three items raises an error here,
            ' which is skipped.
            If stringReader Like "*Settings1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                Button19.Text = string2
                ContextMenuStrip1.Items.Item(2).Text = string2

            End If
            If stringReader Like "*ProcessKill1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 100)
                ContextMenuStrip1.Items.Item(0).Text = string2

            End If
            If stringReader Like "*TracesAlreadyTurnedOff*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                TracesAlreadyTurnedOff = string2

            End If

            ' Items are appended in the order their lines appear in the file, not by the digit in
            ' the key. A missing or reordered line shifts the index of every later item. Nothing
            ' clears ComboBox4 here, so every loaded line adds one more entry.
            If stringReader Like "*AutoTracesTurnOff1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff7*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff8*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox4.Items.Add(string2)
            End If
            If stringReader Like "*Index1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                index1 = string2
            End If
            If stringReader Like "*Index2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                index2 = string2
            End If
            ' ComboBox5 gets its entries in file order, the same way as ComboBox4. Only the _size0
            ' entry is also kept in AutoTracesTurnOff_size0.
            If stringReader Like "*AutoTracesTurnOff_size0*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                AutoTracesTurnOff_size0 = string2
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If

            If stringReader Like "*AutoTracesTurnOff_size2*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size3*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size4*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size5*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size6*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size7*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*AutoTracesTurnOff_size8*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ComboBox5.Items.Add(string2)
            End If
            If stringReader Like "*ExitMenu1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ContextMenu1 = string2
                ' ExitMenu1 is kept in ContextMenu1 and also becomes the caption of
                ' TrayToolStripMenuItem.
                TrayToolStripMenuItem.Text = ContextMenu1
            End If

            If stringReader Like "*ParserMenuText1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' ParserMenuText1 captions Label40. A click on Label40 shows GroupBox31 with gsi_
                ' = 1, so Button23 then opens Parser.
                Label40.Text = string2
            End If

            If stringReader Like "*LowDiskSpace1_0*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 200)
                ' There are two families of low-disk messages. The _0 keys fill low_disk_space,
                ' low_disk_space2 and low_disk_space3, and the _1 keys fill the same names with an
                ' extra _2 suffix. Only the first of the six is capped at 200 characters; the rest
                ' keep up to 500.
                low_disk_space = string2
            End If

            If stringReader Like "*LowDiskSpace2_0*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                low_disk_space2 = string2
            End If

            If stringReader Like "*LowDiskSpace3_0*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                low_disk_space3 = string2
            End If

            If stringReader Like "*LowDiskSpace1_1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                low_disk_space_2 = string2
            End If
            If stringReader Like "*LowDiskSpace2_1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                low_disk_space2_2 = string2
            End If
            If stringReader Like "*LowDiskSpace3_1*" Then
                replace = InStr(1, stringReader, "=")
                string2 = Mid(stringReader, replace + 1, 500)
                low_disk_space3_2 = string2
            End If
        Loop
        ' The captions and messages are all in place before read_AV_settings runs.
        fileReader.Close()
        read_AV_settings()

        ' Second stamp, built exactly as c above, so the two values are comparable only when taken
        ' under the same culture.
        a = DateTime.Now.Second
        b = DateTime.Now.Millisecond
        a = a & "," & b
        cc = CType(a, Double)

        ' GetValue returns Nothing for a value that does not exist, so a missing setting leaves
        ' the variable at its type's default rather than raising an error.
        use_animation = reg_use_animation.GetValue("use_animation")
        ' Each setting comes from its own key field. If a key field is Nothing, the GetValue call
        ' raises, the error is skipped, and the variable keeps whatever it held before. A missing
        ' value, by contrast, resets the variable to its default.
        Show_traces_MSG = Show_traces_MSG_.GetValue("Show_traces_MSG")
        use_graphics = reg_use_graphics.GetValue("use_graphics")
        check_security = reg_check_security.GetValue("check_security")
        block_threats = reg_block_threats.GetValue("block_threats")
        terminate = reg_terminate_threats.GetValue("terminate_threats")
        ' after_update_ decides copy_av_bases_'s silent route together with
        ' planed_bases_copy_folder. After a manual run, copy_av_bases_ sets this field to 1 at its
        ' common exit without writing the after_update key.
        after_update_ = after_update.GetValue("after_update")
        only_suspect = reg_only_suspect.GetValue("only_suspect")
        use_sound = reg_use_sound.GetValue("use_sound")
        minimize_to_tray_on_startup = reg_minimize_to_tray_on_startup.GetValue("minimize_to_tray_on_startup")
        RunIfTaskSkiped1 = RunIfTaskSkiped1_.GetValue("RunIfTaskSkiped1")
        copy_av_signat = copy_av_signat_.GetValue("copy_av_signat")
        ' DateToTurnOff and SizeToTurnOff are stored in the same registry key as
        ' minimize_to_tray_on_startup.
        DateToTurnOff = reg_minimize_to_tray_on_startup.GetValue("DateToTurnOff")
        ' An empty value is Button18's no-time-limit choice, which it counts as 365 days from now.
        If DateToTurnOff = Date.MinValue Then DateToTurnOff = Date.Now.AddSeconds(31536000)
        ' Unlike DateToTurnOff, a missing SizeToTurnOff is not replaced by a default here, so it
        ' stays at its type's default value.
        SizeToTurnOff = reg_minimize_to_tray_on_startup.GetValue("SizeToTurnOff")

        ' pr_loc and pr_loc2 feed copy_av_bases_. It deletes the folder named by pr_loc from the
        ' copy and enters Data\pr_loc2 to copy retr.dat. On the x64 branch both are read from the
        ' Wow6432Node keys, because environment1 and settings were replaced there.
        pr_loc = environment1.GetValue("Localization")
        pr_loc2 = settings.GetValue("Ins_Localization")

        ' Threads started here and below are foreground threads, because IsBackground is never
        ' set. Any of them still running keeps the process alive after the window closes.
        Dim Mythread As New Thread(AddressOf new_exe)
        ' The new_exe thread starts before the background images are loaded and before the other
        ' threads. It gets neither an apartment state nor a lowered priority.
        Mythread.Start()

        ' This overwrites the use_graphics value read above from reg_use_graphics. The decision
        ' below uses the value stored under reg_use_animation.
        use_graphics = reg_use_animation.GetValue("use_graphics")
        ' Only a stored 1 loads the backgrounds of this form, Option_ and performance_wizzard. Any
        ' other value leaves their designer backgrounds in place.
        If use_graphics = 1 Then
            ' Image.FromFile keeps the image file locked for as long as the Image object lives.
            ' While the form is open, these skin files cannot be replaced.
            Me.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage.jpg")
            ' Option_ and performance_wizzard each get a separate Image object loaded from the
            ' same BackgroundImage2.jpg.
            Option_.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
            performance_wizzard.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")

        End If


        ' The button backgrounds are applied whatever use_graphics holds. Each call loads a
        ' separate Image from the same file, and each copy holds its own lock on it.
        Button1.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button2.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button3.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button4.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button5.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button6.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button7.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button8.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button9.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button10.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button11.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button12.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button13.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button14.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button15.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button16.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button17.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button18.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button19.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button20.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button21.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Button22.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        ' Option_'s two buttons get the same background as this form's buttons, so its OK and
        ' Cancel buttons match them.
        Option_.Button1.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")
        Option_.Button2.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage2.jpg")

        ' The threads are declared As Object, so their members are reached by late binding at run
        ' time. An apartment state only takes effect when it is set before Start.
        Dim thread_others_av, thread_sp, thread_sig, thread_explorer, thread_trace_root, thread_traces, thread_get_process, thread_avp_check, thread_reports As Object

        ' dowork_Others_AV, dowork_sp, dowork_sig_, explorer_detection and do_work_get_process
        ' keep normal priority. Only the trace root, traces and avp check threads are lowered.
        thread_others_av = New Thread(AddressOf dowork_Others_AV)
        thread_others_av.ApartmentState = ApartmentState.STA
        thread_others_av.Start()

        thread_sp = New Thread(AddressOf dowork_sp)
        thread_sp.ApartmentState = ApartmentState.STA
        thread_sp.Start()

        thread_sig = New Thread(AddressOf dowork_sig_)
        thread_sig.ApartmentState = ApartmentState.STA
        thread_sig.Start()

        thread_explorer = New Thread(AddressOf explorer_detection)
        thread_explorer.ApartmentState = ApartmentState.STA
        thread_explorer.Start()

        ' TraceRoot is read just before dowork_TraceRoot starts. On the x64 branch it comes from
        ' the Wow6432Node environment key set above.
        TraceRoot = environment1.GetValue("TraceRoot")
        thread_trace_root = New Thread(AddressOf dowork_TraceRoot)
        thread_trace_root.ApartmentState = ApartmentState.STA
        ' Priority is lowered before Start: a thread that has already ended (the avp check ends
        ' at once when no suite is installed) takes no priority, and Mono aborts the program.
        ' The traces and avp check threads below work the same way.
        thread_trace_root.Priority = ThreadPriority.Lowest
        thread_trace_root.Start()

        thread_traces = New Thread(AddressOf do_work_traces_2)
        thread_traces.ApartmentState = ApartmentState.STA
        thread_traces.Priority = ThreadPriority.Lowest
        thread_traces.Start()

        ' Label17 is cleared before do_work_get_process starts, while Label30 and Label35 are
        ' cleared after avp_not_running_check has started.
        Label17.Text = ""
        thread_get_process = New Thread(AddressOf do_work_get_process)
        thread_get_process.ApartmentState = ApartmentState.STA
        thread_get_process.Start()

        thread_avp_check = New Thread(AddressOf avp_not_running_check)
        thread_avp_check.ApartmentState = ApartmentState.STA
        thread_avp_check.Priority = ThreadPriority.Lowest
        thread_avp_check.Start()

        Label30.Text = ""
        Label35.Text = ""


        ' No apartment state is set for this thread, so it runs in the default MTA, unlike the
        ' threads above.
        thread_reports = New Thread(AddressOf reports_)
        thread_reports.Start()

        ' The stored number is used as a full ARGB value, alpha included. A value whose alpha byte
        ' is 0 is rejected by a form's BackColor. The error is skipped, and the form keeps its
        ' previous colour. The same value is applied to Option_ and performance_wizzard.
        Me.BackColor = Color.FromArgb(reg_color.GetValue("color"))
        ' Color.FromArgb takes the stored number as alpha, red, green and blue bytes from high to
        ' low. A stored DWORD of FF336699 hex gives an opaque colour with red 0x33, green 0x66 and
        ' blue 0x99.
        Option_.BackColor = Color.FromArgb(reg_color.GetValue("color"))
        performance_wizzard.BackColor = Color.FromArgb(reg_color.GetValue("color"))

        LinkLabel6.Text = ""

        ' ProductType_ is read from environment1 at the end of Load. On the x64 branch that is the
        ' Wow6432Node key, unlike ProductRoot at the top.
        ProductType_ = environment1.GetValue("ProductType")

        Label50.Visible = False
        ' Label50 is hidden before the window is shown at the end of Load.
        Me.Show()

    End Sub


End Class
