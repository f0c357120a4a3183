''' <summary>
''' Drives the main form's navigation as a user would, by raising OnClick, OnMouseHover and
''' OnMouseLeave through Raise. It checks which group boxes show, how labels look, and which control
''' a click at a point reaches. Sections are picked by one row of labels and pages by a second label
''' within the section, so every page check raises the section label first. Hit tests with
''' GetChildAtPoint at control centres check that no visible control hides another.
''' </summary>
Public Class NavigationTests
    <Fact>
    Public Sub Each_section_label_shows_its_section()
        Install("9")
        Dim form = Start()
        ' The two arrays pair by index: Label1 shows GroupBox1, Label18 shows GroupBox17 and
        ' Label20 shows GroupBox26.
        Dim sections As GroupBox() = {form.GroupBox1, form.GroupBox2, form.GroupBox17, form.GroupBox18, form.GroupBox26, form.GroupBox28}
        Dim labels As Label() = {form.Label1, form.Label2, form.Label18, form.Label19, form.Label20, form.Label21}
        For i As Integer = 0 To labels.Length - 1
            Raise(labels(i))
            For j As Integer = 0 To sections.Length - 1
                ' i = j holds for exactly one j, so each click must show its own section and hide
                ' the other five. After Label19 (i = 3), only GroupBox18 is visible.
                Assert.Equal(i = j, sections(j).Visible)
            Next
            ' The picked section's heading is drawn larger, and a label lower than its font shows nothing.
            Assert.True(labels(i).Height >= labels(i).Font.Height, labels(i).Name)
        Next
        ' GroupBox12 is opened as a page of Label2's section, then another section is picked, and
        ' the page must hide with its section.
        Raise(form.Label2)
        Raise(form.Label12)
        Raise(form.Label21)
        Assert.False(form.GroupBox12.Visible)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Each_page_label_shows_its_page()
        Install("9")
        Dim form = Start()
        ' Each tuple is a section label, a page label and the page's group box. Label2's section
        ' holds five of these pages.
        Dim pages As New List(Of Tuple(Of Label, Label, GroupBox)) From {
            Tuple.Create(form.Label2, form.Label6, form.GroupBox11), Tuple.Create(form.Label2, form.Label12, form.GroupBox12),
            Tuple.Create(form.Label2, form.Label13, form.GroupBox14), Tuple.Create(form.Label2, form.Label14, form.GroupBox15),
            Tuple.Create(form.Label18, form.Label72, form.GroupBox20), Tuple.Create(form.Label18, form.Label68, form.GroupBox19),
            Tuple.Create(form.Label19, form.Label70, form.GroupBox23), Tuple.Create(form.Label19, form.Label71, form.GroupBox25),
            Tuple.Create(form.Label21, form.Label49, form.GroupBox31), Tuple.Create(form.Label2, form.Label42, form.GroupBox29),
            Tuple.Create(form.Label20, form.Label22, form.GroupBox21)}
        For Each page In pages
            Raise(page.Item1)
            Raise(page.Item2)
            Assert.True(page.Item3.Visible, page.Item2.Name)
            Assert.True(page.Item2.Font.Bold, page.Item2.Name)
            ' The page's button has a caption and is the control that a click on it reaches.
            For Each button In page.Item3.Controls.OfType(Of Button)().Where(Function(b) b.Visible AndAlso b.Width > 0)
                Assert.NotEqual("", button.Text)
                ' Reaching the button itself at its centre shows that no sibling lies over it.
                Assert.Same(button, page.Item3.GetChildAtPoint(New Point(button.Left + button.Width \ 2, button.Top + button.Height \ 2)))
            Next
        Next
        Assert.Equal(Caption("FileVersion_label_text"), form.Label48.Text)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Hover_turns_a_label_aqua_and_leaving_resets_it()
        Install("9")
        Dim form = Start()
        Raise(form.Label49, "OnMouseHover")
        Assert.Equal(Color.Aqua, form.Label49.ForeColor)
        Raise(form.Label49, "OnMouseLeave")
        Assert.Equal(Color.White, form.Label49.ForeColor)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Resting_on_a_link_shows_its_tooltip_and_the_program_goes_on()
        Install("9")
        Dim form = Start()
        Raise(form.Label2)
        Raise(form.Label13)
        ' Without a window manager no window is active, and Mono shows tooltips for the active one only.
        form.ToolTip1.ShowAlways = True
        Raise(form.LinkLabel1, "OnMouseHover")
        Raise(form.LinkLabel1, "OnMouseEnter")
        Pump(1000)
        Assert.Equal(form.linklabel1_tooltip, form.ToolTip1.GetToolTip(form.LinkLabel1))
        ' The form must still be shown after the tooltip appears.
        Assert.True(form.Visible)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub Button23_opens_the_parser_or_the_file_versions()
        Install("9")
        Dim form = Start()
        Raise(form.Label21)
        Raise(form.Label49)
        ' Which form Button23 opens depends on the page label picked last: Label49 gives
        ' FileVersions and Label40 gives Parser.
        form.Button23.PerformClick()
        Pump(500)
        Assert.True(Global.KIS_Tweak_Util_2.My.MyProject.Forms.FileVersions.Visible)
        Raise(form.Label40)
        form.Button23.PerformClick()
        Pump(500)
        Assert.True(Global.KIS_Tweak_Util_2.My.MyProject.Forms.Parser.Visible)
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub The_side_and_bottom_panels_open_and_close()
        Install("9")
        Dim form = Start()
        For Each arrow In {form.PictureBox2, form.PictureBox3}
            Assert.Same(arrow, form.GetChildAtPoint(New Point(arrow.Left + arrow.Width \ 2, arrow.Top + arrow.Height \ 2)))
        Next
        Raise(form.PictureBox2)
        ' Each click on PictureBox2 toggles the width between 702 and 1002, which are 300 pixels
        ' apart.
        Assert.Equal(1002, form.Width)
        Raise(form.PictureBox2)
        Assert.Equal(702, form.Width)
        Raise(form.PictureBox3)
        ' PictureBox3 opens the bottom panel, GroupBox30, and makes the form 665 high.
        Assert.Equal(665, form.Height)
        Assert.True(form.GroupBox30.Visible)
        ' The open performance panel leaves the arrows and status lines free, and they leave its controls free.
        For Each shown As Control In {form.PictureBox2, form.PictureBox3, form.Label17, form.Label104}
            Assert.Same(shown, form.GetChildAtPoint(New Point(shown.Left + shown.Width \ 2, shown.Top + shown.Height \ 2)))
            For Each inner As Control In form.GroupBox30.Controls
                Dim bounds As Rectangle = inner.Bounds
                ' Child bounds are relative to GroupBox30, so offsetting them by its Location puts
                ' them in form coordinates. For example, a control at 10,10 in a group box at
                ' 5,400 lands at 15,410, which can then be compared with shown.Bounds.
                bounds.Offset(form.GroupBox30.Location)
                Assert.False(bounds.IntersectsWith(shown.Bounds), inner.Name & " under " & shown.Name)
            Next
        Next
        Raise(form.PictureBox3)
        Assert.False(form.GroupBox30.Visible)
        Stop_Program(form)
    End Sub
End Class
