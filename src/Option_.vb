''' <summary>
''' An options dialog that copies the program's on/off settings, kept as 0/1 integer fields on KTU2,
''' into paired radio buttons and check boxes when it loads. When Button1 is clicked, it writes them
''' back to KTU2, saves each through a SetValue call, and closes. RadioButton11 controls whether the
''' RadioButton13/14 pair and the folder link are usable, and CheckBox3 does the same for CheckBox4
''' to CheckBox6. When use_animation is 1, the form fades in when activated and fades out on close,
''' handing opacity back to KTU2.
''' </summary>
Public Class Option_
    Private Sub Option__Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing step, such as a missing option.png, is skipped so the remaining controls
        ' still get their state.
        On Error Resume Next
        ' Only the value 1 counts as on; any other value selects the second button of the pair.
        If KTU2.Show_traces_MSG = 1 Then
            RadioButton15.Checked = True
        Else
            RadioButton16.Checked = True
        End If

        PictureBox1.Load(KTU2.ktu_root & "\skin\Images\option.png")

        If KTU2.use_animation = 1 Then
            RadioButton1.Checked = True
        Else
            RadioButton2.Checked = True
        End If
        ' Only RadioButton13 is set here, so when the setting is 0 this line leaves the group with
        ' no button checked.
        If KTU2.after_update_ = 1 Then
            RadioButton13.Checked = True
        Else
            RadioButton13.Checked = False
        End If
        If KTU2.use_graphics = 1 Then
            RadioButton3.Checked = True
        Else
            RadioButton4.Checked = True
        End If
        If KTU2.use_sound = 1 Then
            RadioButton5.Checked = True
        Else
            RadioButton6.Checked = True
        End If

        If KTU2.minimize_to_tray_on_startup = 1 Then
            RadioButton7.Checked = True
        Else
            RadioButton8.Checked = True
        End If

        If KTU2.RunIfTaskSkiped1 = 1 Then
            RadioButton9.Checked = True
        Else
            RadioButton10.Checked = True
        End If

        ' Changing CheckBox3.Checked raises CheckBox3_CheckedChanged, which enables or disables
        ' CheckBox4 to CheckBox6 to match.
        If KTU2.check_security = 1 Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

        If KTU2.block_threats = 1 Then
            CheckBox4.Checked = True
        Else
            CheckBox4.Checked = False
        End If

        If KTU2.terminate = 1 Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        If KTU2.only_suspect = 1 Then
            CheckBox6.Checked = True
        Else
            CheckBox6.Checked = False
        End If

        ' When the setting is off, the RadioButton13/14 pair is disabled but keeps whatever state
        ' it was given above.
        If KTU2.copy_av_signat = 1 Then
            RadioButton11.Checked = True
            RadioButton13.Enabled = True
            RadioButton14.Enabled = True
        Else
            RadioButton13.Enabled = False
            RadioButton14.Enabled = False
            RadioButton12.Checked = True
        End If

        ' Checking RadioButton11 above may already have run RadioButton11_CheckedChanged, which
        ' sets the same visibility.
        If RadioButton11.Checked = True Then
            LinkLabel1.Visible = True
        Else
            LinkLabel1.Visible = False
        End If

        LinkLabel1.Text = KTU2.planed_bases_copy_folder
        ' With no folder chosen, the link shows the folder dialog's description text, so there is
        ' still something to click.
        If KTU2.planed_bases_copy_folder = "" Then
            LinkLabel1.Text = KTU2.BasesStoreFolderSelectNewFolderDialogDescription
        End If

    End Sub

    Private Sub Option__FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Twenty-five steps of 0.04 take this form from 1.0 to 0.0 and raise KTU2 by 1.0 in total,
        ' with no pause between steps.
        If KTU2.use_animation = 1 Then
            Dim i As Int16
            Me.Opacity = 1.0
            For i = 1 To 25
                Me.Opacity = Me.Opacity - 0.04
                KTU2.Opacity = KTU2.Opacity + 0.04
            Next
        End If

        ' These final values apply whether or not the animation ran, so KTU2 always ends fully
        ' opaque.
        Me.Opacity = 0.0
        KTU2.Opacity = 1
    End Sub

    Private Sub Option__FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Opacity is already 0 after FormClosing, so these steps stay at 0 and only add about 100
        ' short sleeps.
        If KTU2.use_animation = 1 Then
            Dim i As Int16
            For i = 1 To 100
                Me.Opacity = Me.Opacity - 0.01
                System.Threading.Thread.Sleep(1)
            Next
        End If
    End Sub

    Private Sub Option__Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If KTU2.use_animation = 1 Then
            Dim i As Int16
            For i = 1 To 100
                Me.Opacity = Me.Opacity + 0.01
                System.Threading.Thread.Sleep(1)
            Next
        End If
        Me.Opacity = 1.0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Errors are skipped so that later settings are still stored and the form still closes.
        On Error Resume Next

        If RadioButton15.Checked Then
            KTU2.Show_traces_MSG = 1
            ' This setting is saved immediately as the string "1" or "0". The others are saved as
            ' integers in the block at the end.
            KTU2.Show_traces_MSG_.SetValue("Show_traces_MSG", "1")
        Else
            KTU2.Show_traces_MSG = 0
            KTU2.Show_traces_MSG_.SetValue("Show_traces_MSG", "0")
        End If

        ' Only the fields are updated here; the SetValue block below reads them, so it must run
        ' after these assignments.
        If RadioButton1.Checked Then
            KTU2.use_animation = 1
        Else
            KTU2.use_animation = 0
        End If

        If RadioButton13.Checked Then
            KTU2.after_update_ = 1
        Else
            KTU2.after_update_ = 0
        End If

        If CheckBox3.Checked Then
            KTU2.check_security = 1
        Else
            KTU2.check_security = 0
        End If


        If CheckBox4.Checked Then
            KTU2.block_threats = 1
        Else
            KTU2.block_threats = 0
        End If


        If CheckBox5.Checked Then
            KTU2.terminate = 1
        Else
            KTU2.terminate = 0
        End If

        If CheckBox6.Checked Then
            KTU2.only_suspect = 1
        Else
            KTU2.only_suspect = 0
        End If

        ' A Boolean False equals 0, so this branch runs when RadioButton3 is not checked. These
        ' images come from the application directory, not ktu_root.
        If RadioButton3.Checked = 0 Then
            KTU2.use_graphics = 0
            KTU2.BackgroundImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage_clear.png")
            Me.BackgroundImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage_clear.png")
        Else
            KTU2.use_graphics = 1
            KTU2.BackgroundImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\BackgroundImage.jpg")
            Me.BackgroundImage = System.Drawing.Image.FromFile(My.Application.Info.DirectoryPath & "\Skin\Images\Backgroundimage2.jpg")
        End If

        If RadioButton5.Checked = True Then
            KTU2.use_sound = 1
        Else
            KTU2.use_sound = 0
        End If

        If RadioButton7.Checked Then
            KTU2.minimize_to_tray_on_startup = 1
        Else
            KTU2.minimize_to_tray_on_startup = 0
        End If

        If RadioButton9.Checked Then
            KTU2.RunIfTaskSkiped1 = 1
        Else
            KTU2.RunIfTaskSkiped1 = 0
        End If


        If RadioButton11.Checked = True Then
            KTU2.copy_av_signat = 1
            RadioButton13.Enabled = True
            RadioButton14.Enabled = True
        Else
            RadioButton13.Enabled = False
            RadioButton14.Enabled = False
            KTU2.copy_av_signat = 0
        End If
        ' Both forms use their background colour as the transparency key. The 300 ms pause follows
        ' the repaint; either way the choice is stored as 1 or 0.
        If CheckBox1.Checked = True Then
            TransparencyKey = BackColor
            KTU2.TransparencyKey = BackColor
            Me.Refresh()
            System.Threading.Thread.Sleep(300)
            KTU2.reg_use_sound.SetValue("use_transparent", 1)
        Else
            KTU2.reg_use_sound.SetValue("use_transparent", 0)
        End If

        ' Every field is saved under its own value name. Note that use_transparent and
        ' minimize_to_tray_on_startup go through the reg_use_sound object.
        KTU2.reg_use_animation.SetValue("use_animation", KTU2.use_animation)
        KTU2.reg_check_security.SetValue("check_security", KTU2.check_security)
        KTU2.reg_block_threats.SetValue("block_threats", KTU2.block_threats)
        KTU2.reg_terminate_threats.SetValue("terminate_threats", KTU2.terminate)
        KTU2.reg_only_suspect.SetValue("only_suspect", KTU2.only_suspect)
        KTU2.after_update.SetValue("after_update", KTU2.after_update_)
        KTU2.reg_use_graphics.SetValue("use_graphics", KTU2.use_graphics)
        KTU2.reg_use_sound.SetValue("use_sound", KTU2.use_sound)
        KTU2.reg_use_sound.SetValue("minimize_to_tray_on_startup", KTU2.minimize_to_tray_on_startup)
        KTU2.RunIfTaskSkiped1_.SetValue("RunIfTaskSkiped1", KTU2.RunIfTaskSkiped1)
        KTU2.copy_av_signat_.SetValue("copy_av_signat", KTU2.copy_av_signat)
        ' The stored folder is whatever LinkLabel1_LinkClicked last assigned; it stays empty if
        ' the user never picked one.
        KTU2.copy_av_signat_dir.SetValue("planed_bases_copy_folder", KTU2.planed_bases_copy_folder)
        LinkLabel1.Text = KTU2.planed_bases_copy_folder
        ' Closing raises FormClosing, which runs the fade-out above.
        Me.Close()
    End Sub

    Private Sub RadioButton11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton11.CheckedChanged
        ' This keeps the dependent pair and the folder link in step with RadioButton11 as the user
        ' toggles it.
        If RadioButton11.Checked = True Then
            RadioButton13.Enabled = True
            RadioButton14.Enabled = True
            LinkLabel1.Visible = True
        Else
            RadioButton13.Enabled = False
            RadioButton14.Enabled = False
            LinkLabel1.Visible = False
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        FolderBrowserDialog1.Description = KTU2.BasesStoreFolderSelectNewFolderDialogDescription
        FolderBrowserDialog1.SelectedPath = KTU2.planed_bases_copy_folder
        ' The dialog result is not checked. After Cancel, SelectedPath still holds the preset
        ' folder, so the stored folder does not change.
        FolderBrowserDialog1.ShowDialog()
        Dim folder_path As String = FolderBrowserDialog1.SelectedPath
        ' An empty path is ignored, which keeps the previous folder and link text.
        If folder_path = "" Then
        Else
            KTU2.planed_bases_copy_folder = folder_path
            LinkLabel1.Text = folder_path
        End If
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The chosen colour is applied to this form, KTU2, AboutBox1 and performance_wizzard, then
        ' saved as an ARGB integer; opaque red, for example, is stored as -65536.
        If KTU2.ColorDialog1.ShowDialog() = DialogResult.OK Then
            Me.BackColor = KTU2.ColorDialog1.Color
            KTU2.BackColor = KTU2.ColorDialog1.Color
            AboutBox1.BackColor = KTU2.ColorDialog1.Color
            performance_wizzard.BackColor = KTU2.ColorDialog1.Color
            KTU2.reg_color.SetValue("color", KTU2.ColorDialog1.Color.ToArgb())
        End If

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        ' Only the Enabled state of CheckBox4 to CheckBox6 changes; their checked values are kept
        ' and still saved by Button1.
        If CheckBox3.Checked Then
            CheckBox4.Enabled = True
            CheckBox5.Enabled = True
            CheckBox6.Enabled = True
        Else
            CheckBox4.Enabled = False
            CheckBox5.Enabled = False
            CheckBox6.Enabled = False
        End If
    End Sub
End Class
