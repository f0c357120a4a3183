' Handles the window's menu navigation. Clicking a label shows its GroupBox, hides the sibling
' boxes, makes the clicked label bold and sets its siblings to regular weight. There are two such
' groups: Label3/4/5/9/10/11 and Label8/7/6/12/13/14. Label2 moves Label2 and Label18 to Label21,
' multiplying positions by k and dividing font sizes by k. When an option does not apply, the
' handler hides the page's controls, writes unselectable1 into the page's notice label and starts
' av_name_fly on a new thread, which flashes Label75 and can play a sound. The remaining handlers
' colour labels on hover, lay out controls on resize, choose the report folder, and send the
' window to the tray on close unless closing_1 is 1 or Windows is shutting down.
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.ComponentModel
Imports System.Threading
Partial Public Class KTU2
    Inherits Form

    ''' <summary>
    ''' Shows GroupBox7, GroupBox2 and GroupBox16, hides the other listed boxes, then lays out the
    ''' left column. With k = 1, Label2 sits at y 143, GroupBox2 starts 25 pixels below it at 168,
    ''' and Label18 to Label21 follow at 318, 338, 358 and 378, 20 pixels apart. With k = 2 each of
    ''' those y values doubles while every font size here is halved.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        GroupBox7.Visible = True
        GroupBox2.Visible = True
        GroupBox1.Visible = False
        GroupBox15.Visible = False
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
        GroupBox28.Visible = False
        GroupBox29.Visible = False
        GroupBox31.Visible = False
        GroupBox2.Location = New Point(-2, 168 * k)
        Label2.Location = New Point(3, 143 * k)
        Label18.Location = New Point(3, 318 * k)
        Label19.Location = New Point(3, 338 * k)
        Label20.Location = New Point(3, 358 * k)
        Label21.Location = New Point(3, 378 * k)
        GroupBox13.Visible = False
        GroupBox16.Visible = True
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        ' Label2 gets the largest bold font (14.25 / k), and Label1 and Label18 to Label21 get
        ' bold 12 / k. The eight second-group labels, Label42 and Label49 included, are reset to
        ' regular 8.25 / k, so none of them shows as selected.
        Label2.Font = New Font("Microsoft Sans Serif", 14.25 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label1.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label18.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label19.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label20.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label21.Font = New Font("Microsoft Sans Serif", 12 / k, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label8.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label49.Font = New Font("Microsoft Sans Serif", 8.25 / k, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        ' Both coordinates of LinkLabel2 are multiplied by k, so with k = 1 it sits at (195, 20)
        ' and with k = 2 at (390, 40).
        LinkLabel2.Location = New Point((195 * k), (20 * k))
    End Sub

    ''' <summary>
    ''' Every item of the Label3/4/5/9/10/11 group follows one pattern: show that item's box, hide
    ''' the rest of the group together with GroupBox7, GroupBox10, GroupBox13 and GroupBox16, bold
    ''' the clicked label and set its five siblings to regular. The boxes map as Label3 to
    ''' GroupBox3, Label4 to GroupBox4, Label5 to GroupBox5, Label9 to GroupBox6, Label10 to
    ''' GroupBox8 and Label11 to GroupBox9. A new item therefore needs a matching line in every
    ''' sibling handler.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        ' This coordinate is fixed in pixels and is not multiplied by k as in Label2_Click, so the
        ' button lands at (200, 188) whatever k is.
        Button1.Location = New Point(200, 188)
        GroupBox3.Visible = True
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        ' These fonts use a fixed 8.25 size, not 8.25 / k as Label2_Click sets for the second
        ' group.
        Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        ' On generation >= 8 the page still opens, but its radio buttons and apply button are hidden.
        ' The notice text and flashing label tell the user the option does not apply.
        If generation >= 8 Then
            ' A fresh thread starts on every click. Clicking again before the 4.2 s flash ends
            ' runs a second av_name_fly alongside the first, and both toggle Label75.
            Dim upd1 As New Thread(AddressOf av_name_fly)
            upd1.Start()
            RadioButton3.Visible = False
            RadioButton4.Visible = False
            Button2.Visible = False
            Label24.Text = unselectable1
        End If
        ' The steps from here on run on every generation, so the page opens even after its
        ' controls were hidden above.
        Button2.Location = New Point(200, 188)
        GroupBox4.Visible = True
        GroupBox3.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub

    ''' <summary>
    ''' Same pattern as Label3_Click, opening GroupBox5 and placing Button3.
    ''' </summary>
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        GroupBox5.Visible = True
        Button3.Location = New Point(200, 188)
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub

    ''' <summary>
    ''' GroupBox6 is shown and its siblings hidden before the generation check, so the page opens on
    ''' both branches.
    ''' </summary>
    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        GroupBox6.Visible = True
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox7.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        ' Only the supported branch moves Button4 and changes the menu fonts. When generation >= 8, the
        ' bold highlight stays on whichever label had it before.
        If generation < 8 Then
            Button4.Location = New Point(200, 188)
            Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
            Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
            Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
            Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
            Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Else
            ' Label28 receives the notice text for this page, and Button4 keeps whatever position
            ' it had before.
            Dim upd1 As New Thread(AddressOf av_name_fly)
            upd1.Start()
            Label28.Text = unselectable1
            Button4.Visible = False
            RadioButton5.Visible = False
            RadioButton6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens GroupBox8. Button7, whose handler below chooses the report folder, goes to y 158, 30
    ''' pixels above Button6 at y 188.
    ''' </summary>
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        Button7.Location = New Point(200, 158)
        Button6.Location = New Point(200, 188)
        GroupBox8.Visible = True
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub

    ''' <summary>
    ''' Only an empty SelectedPath leaves report unchanged. Any non-empty path replaces report, and
    ''' the working directory is then set back to ktu_root, so later relative paths resolve from
    ''' there.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        FolderBrowserDialog1.Description = ReportStoreFolderSelectNewFolderDialogDescription
        FolderBrowserDialog1.ShowDialog()
        Dim folder_path As String = FolderBrowserDialog1.SelectedPath
        If folder_path = "" Then
        Else
            report = folder_path
            ChDir(ktu_root)
        End If
    End Sub

    ''' <summary>
    ''' Opens GroupBox9 like its siblings, then uses generation and ProductType_ to decide whether
    ''' the ScanObjects setting is shown and can be changed.
    ''' </summary>
    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        ' Used as a flag: 0 means the option applies, and 1 hides the controls and flashes the
        ' notice. It is 0 only when generation is 8 or 9 and ProductType_ is "kis".
        Dim unavailable As Byte
        Button9.Location = New Point(200, 188)
        GroupBox9.Visible = True
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox7.Visible = False
        GroupBox8.Visible = False
        GroupBox10.Visible = False
        GroupBox13.Visible = False
        GroupBox16.Visible = False
        Label11.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label3.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label4.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label5.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label9.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label10.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        If generation = 8 Or generation = 9 Then
            If ProductType_ = "kis" Then
                unavailable = 0
                ' Or evaluates every operand, so ScanObjects is read up to three times. A value of
                ' %ProgramFiles%, %WinDir% or %SystemDrive% is selected directly in ComboBox6. Any
                ' other value, for example D:\Data, selects index 3 and shows the raw text in
                ' Label46, and a missing value matches none of the three and goes the same way.
                If Scan_Vulnerabilities.GetValue("ScanObjects") = "%ProgramFiles%" Or Scan_Vulnerabilities.GetValue("ScanObjects") = "%WinDir%" Or Scan_Vulnerabilities.GetValue("ScanObjects") = "%SystemDrive%" Then
                    ' SelectedItem looks for an equal entry, so the selection changes only if
                    ' ComboBox6's items hold these strings exactly as stored.
                    ComboBox6.SelectedItem = Scan_Vulnerabilities.GetValue("ScanObjects")
                    Label46.Visible = False
                Else
                    ComboBox6.SelectedIndex = 3
                    Label46.Visible = True
                    Label46.Text = Scan_Vulnerabilities.GetValue("ScanObjects")
                End If
            Else
                unavailable = 1
                Label46.Visible = False
            End If
        Else
            unavailable = 1
            Label46.Visible = False
        End If
        ' This check runs after the box is shown and the fonts are set, so the page still opens,
        ' with the notice in place of the combo and its button.
        If unavailable = 1 Then
            Button9.Visible = False
            ComboBox6.Visible = False
            Label34.Text = unselectable1
            Dim upd1 As New Thread(AddressOf av_name_fly)
            upd1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs on its own thread so the Sleep calls do not freeze the window, and changes the label
    ''' on the window's thread. Three hide/show cycles of 700 ms + 700 ms take 4.2 s in total.
    ''' </summary>
    Private Sub av_name_fly()
        ' My.Computer.Audio.Play returns without waiting by default, so the flashing starts while
        ' notify.wav is still playing.
        sound()
        For i As Short = 1 To 3 Step 1
            ' Invoke blocks this worker until the window's thread has applied the change, so each
            ' hide and show lands in order between the sleeps.
            Invoke(Sub() Label75.Visible = False)
            Thread.Sleep(700)
            Invoke(Sub() Label75.Visible = True)
            Thread.Sleep(700)
        Next
    End Sub

    ''' <summary>
    ''' Runs the same three 700 ms hide/show cycles as av_name_fly, about 4.2 s in total, but
    ''' toggles the About control.
    ''' </summary>
    Private Sub ktu_name_fly()
        sound()
        For i As Short = 1 To 3 Step 1
            Invoke(Sub() About.Visible = False)
            Thread.Sleep(700)
            Invoke(Sub() About.Visible = True)
            Thread.Sleep(700)
        Next
    End Sub

    ''' <summary>
    ''' Plays notify.wav from skin\sound under ktu_root only when use_sound is exactly 1; any other
    ''' value stays silent.
    ''' </summary>
    Sub sound()
        If use_sound = 1 Then
            My.Computer.Audio.Play("" & ktu_root & "\skin\sound\notify.wav")
        End If
    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click

        about_()

    End Sub

    ''' <summary>
    ''' Repositions controls on every resize. Button20 and Button19 are measured from the right
    ''' edge: with k = 1 and a width of 800, Button20 lands at x 710 and Button19 at x 635. Both sit
    ''' at y 3 because the two height terms cancel.
    ''' </summary>
    Private Sub KTU2_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Width = Me.Width
        Me.Height = Me.Height
        Button20.Location = New Point(Me.Width - (90 * k), (Me.Height - Me.Height) + 3)
        Button19.Location = New Point(Me.Width - (165 * k), (Me.Height - Me.Height) + 3)
        ' These four controls are placed from x and y rather than from the form size, between 50
        ' and 310 times k pixels to the left and 80 or 100 times k pixels up.
        PictureBox2.Location = New Point(x - (50 * k), y - (100 * k))
        PictureBox3.Location = New Point(x - (100 * k), y - (100 * k))
        Label104.Location = New Point(x - (310 * k), y - (80 * k))
        Label17.Location = New Point(x - (310 * k), y - (100 * k))
        ' The progress bar fills the status strip less 5 pixels of width and 6 of height. For
        ' example, a 700 by 22 strip gives a 695 by 16 bar.
        ToolStripProgressBar1.Size = New Size((StatusStrip1.Width - 5), (StatusStrip1.Height - 6))
        ' Label38 and Label50 keep a fixed left margin of 5, and only their vertical place follows
        ' y.
        Label38.Location = New Point(5, y - CType(100, Single))
        Label50.Location = New Point(5, y - CType(75, Single))
        ' GroupBox30 appears only when the height is exactly 665 pixels. Any other height, even
        ' 664 or 666, hides it again.
        If Me.Height = 665 Then
            GroupBox30.Location = New Point(388, 436)
            ' Its width is gr_box_location_X, and its height is 120 less than gr_box_location_y.
            GroupBox30.Size = New Size(gr_box_location_X, gr_box_location_y - 120)
            GroupBox30.Visible = True
            Button22.Location = New Point(150, 80)
        Else
            GroupBox30.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Decides whether a close ends the program or only hides the window. closing_1 = 1 or a
    ''' Windows shutdown tears the form down, and every other close is cancelled and sent to the
    ''' tray.
    ''' </summary>
    Private Sub KTU2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' With On Error Resume Next, each teardown step still runs when an earlier one throws, for
        ' example when Kill on help fails.
        On Error Resume Next
        ' After this block the form is gone, so the shutdown check below is not reached.
        If closing_1 = 1 Then
            Me.Width = 703
            help.Kill()
            newThread_traces_.Abort()
            ' Mono keeps a NotifyIcon out of its container, so Dispose does not reach it, and a shown
            ' tray icon left to its finalizer stops the process from ending.
            NotifyIcon1.Dispose()
            Me.Dispose()
            Exit Sub
        End If
        ' Without closing_1, only a Windows shutdown lets the close go through, because e.Cancel
        ' stays False on this branch.
        If e.CloseReason = CloseReason.WindowsShutDown Then
            Me.Width = 703
            help.Kill()
            newThread_traces_.Abort()
            Me.Dispose()
        Else
            ' Cancelling the close keeps the form and all its state. Hide and the visible
            ' NotifyIcon1 leave the program running in the tray, and tray = 1 records that.
            e.Cancel = True
            Me.Hide()
            NotifyIcon1.Visible = True
            tray = 1
        End If
    End Sub

    ''' <summary>
    ''' MouseHover fires only after the pointer rests on the label, so the Aqua colour comes with a
    ''' short delay, while MouseLeave resets it at once through mouse_leave.
    ''' </summary>
    Private Sub Label3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseHover
        Label3.ForeColor = Color.Aqua
    End Sub

    Private Sub Label4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label4.MouseHover
        Label4.ForeColor = Color.Aqua
    End Sub

    Private Sub Label5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label5.MouseHover
        Label5.ForeColor = Color.Aqua
    End Sub

    Private Sub Label9_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label9.MouseHover
        Label9.ForeColor = Color.Aqua
    End Sub

    Private Sub Label10_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label10.MouseHover

        Label10.ForeColor = Color.Aqua

    End Sub

    Private Sub Label11_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label11.MouseHover
        Label11.ForeColor = Color.Aqua
    End Sub

    ''' <summary>
    ''' Resets all 27 listed labels to white, not just the one the pointer left, so any label still
    ''' Aqua from an earlier hover is cleared too.
    ''' </summary>
    Private Sub mouse_leave()
        Label1.ForeColor = Color.White
        Label2.ForeColor = Color.White
        Label19.ForeColor = Color.White
        Label20.ForeColor = Color.White
        Label3.ForeColor = Color.White
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White
        Label9.ForeColor = Color.White
        Label10.ForeColor = Color.White
        Label11.ForeColor = Color.White
        Label14.ForeColor = Color.White
        Label13.ForeColor = Color.White
        Label12.ForeColor = Color.White
        Label6.ForeColor = Color.White
        Label7.ForeColor = Color.White
        Label8.ForeColor = Color.White
        Label72.ForeColor = Color.White
        Label68.ForeColor = Color.White
        Label18.ForeColor = Color.White
        Label70.ForeColor = Color.White
        Label71.ForeColor = Color.White
        Label22.ForeColor = Color.White
        Label23.ForeColor = Color.White
        Label40.ForeColor = Color.White
        Label21.ForeColor = Color.White
        Label42.ForeColor = Color.White
        Label49.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' One handler serves MouseLeave for the twelve item labels of both groups, and each of them
    ''' calls mouse_leave.
    ''' </summary>
    Private Sub Label3_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave, Label4.MouseLeave, Label5.MouseLeave, Label6.MouseLeave, Label7.MouseLeave, Label8.MouseLeave, Label10.MouseLeave, Label9.MouseLeave, Label11.MouseLeave, Label14.MouseLeave, Label13.MouseLeave, Label12.MouseLeave
        mouse_leave()
    End Sub
    Private Sub Label8_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label8.MouseHover
        Label8.ForeColor = Color.Aqua
    End Sub

    Private Sub Label7_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label7.MouseHover
        Label7.ForeColor = Color.Aqua
    End Sub

    Private Sub Label6_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label6.MouseHover
        Label6.ForeColor = Color.Aqua
    End Sub

    Private Sub Label12_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label12.MouseHover
        Label12.ForeColor = Color.Aqua
    End Sub

    Private Sub Label13_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label13.MouseHover
        Label13.ForeColor = Color.Aqua
    End Sub

    Private Sub Label14_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label14.MouseHover
        Label14.ForeColor = Color.Aqua
    End Sub

    ''' <summary>
    ''' The second group (Label8, Label7, Label6, Label12, Label13, Label14) follows the same
    ''' pattern with GroupBox7, GroupBox10, GroupBox11, GroupBox12, GroupBox14 and GroupBox15. Its
    ''' handlers also set Label42 to regular and hide GroupBox29, GroupBox16 and the first group's
    ''' boxes.
    ''' </summary>
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        Button5.Location = New Point(200, 188)
        GroupBox7.Visible = True
        GroupBox15.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox10.Visible = False
        GroupBox12.Visible = False
        GroupBox14.Visible = False
        GroupBox16.Visible = False
        GroupBox29.Visible = False
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Label7 opens GroupBox10, and GroupBox7, which Label8_Click opens, is among the boxes hidden.
    ''' </summary>
    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        Button8.Location = New Point(200, 188)
        GroupBox10.Visible = True
        GroupBox15.Visible = False
        GroupBox7.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox11.Visible = False
        GroupBox12.Visible = False
        GroupBox14.Visible = False
        GroupBox16.Visible = False
        GroupBox29.Visible = False
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))

    End Sub

    ''' <summary>
    ''' Opens GroupBox11, then loads the stored boot-sector choice into the radio buttons, so the
    ''' page shows the saved value each time it opens.
    ''' </summary>
    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Button10.Location = New Point(200, 188)
        GroupBox11.Visible = True
        GroupBox7.Visible = False
        GroupBox10.Visible = False
        GroupBox12.Visible = False
        GroupBox14.Visible = False
        GroupBox15.Visible = False
        GroupBox29.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox16.Visible = False
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        ' The boot-sector choice is kept under BootSectors in the settings key.
        If settings.GetValue("BootSectors") = 1 Then
            RadioButton14.Checked = True
        Else
            RadioButton13.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Label12 opens GroupBox12 and hides the other boxes of its group.
    ''' </summary>
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        Button11.Location = New Point(200, 188)
        GroupBox12.Visible = True
        GroupBox7.Visible = False
        GroupBox10.Visible = False
        GroupBox11.Visible = False
        GroupBox14.Visible = False
        GroupBox15.Visible = False
        GroupBox29.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox16.Visible = False
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Label13 opens GroupBox14, not GroupBox13, which stays as it was on this path.
    ''' </summary>
    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        Button12.Location = New Point(200, 188)
        GroupBox14.Visible = True
        GroupBox7.Visible = False
        GroupBox10.Visible = False
        GroupBox11.Visible = False
        GroupBox12.Visible = False
        GroupBox15.Visible = False
        GroupBox29.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox16.Visible = False
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

    ''' <summary>
    ''' Label14 opens GroupBox15, the last box of the second group, and hides GroupBox14, which
    ''' Label13_Click opens.
    ''' </summary>
    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        Button13.Location = New Point(200, 188)
        GroupBox15.Visible = True
        GroupBox7.Visible = False
        GroupBox10.Visible = False
        GroupBox11.Visible = False
        GroupBox12.Visible = False
        GroupBox14.Visible = False
        GroupBox29.Visible = False
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        GroupBox5.Visible = False
        GroupBox6.Visible = False
        GroupBox8.Visible = False
        GroupBox9.Visible = False
        GroupBox16.Visible = False
        Label8.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label7.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label6.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label12.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label13.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
        Label14.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
        Label42.Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(204, Byte))
    End Sub

End Class
