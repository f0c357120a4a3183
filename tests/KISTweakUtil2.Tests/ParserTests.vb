''' <summary>
''' Opens Parser and FileVersions beside the main form and checks their text output. Parser is run
''' first with no report and then with a three-line report file. FileVersions is checked against the
''' product folder that install.vb lays out.
''' </summary>
Public Class ParserTests
    <Fact>
    Public Sub The_parser_shows_a_report_and_finds_listed_software()
        Install("9")
        Dim form = Start()
        Dim parser = Global.KIS_Tweak_Util_2.My.MyProject.Forms.Parser
        parser.Show()
        Pump(300)
        ' With no file_name set, the search is expected to answer only with the NothingToDo2
        ' message box, which Answerer closes and records.
        parser.ПоискВредоностныхПрограммToolStripMenuItem.PerformClick()
        Wait_For(Function() Messages.Contains(Caption("NothingToDo2")))
        Assert.Contains(Caption("NothingToDo2"), Messages)
        Dim report As String = Path.Combine(Root, "report.txt")
        File.WriteAllLines(report, {"Running: explorer.exe", "Installed: Other Antivirus 2026", "Installed: Office"})
        parser.file_name = report
        parser.ПоискВредоностныхПрограммToolStripMenuItem.PerformClick()
        Wait_For(Function() parser.RichTextBox1.Text.Contains("Installed: Office"))
        ' Replacing CR with LF lets the comparison hold whether the box ends its lines with CR or
        ' LF.
        Assert.Equal("Running: explorer.exe" & vbLf & "Installed: Other Antivirus 2026" & vbLf & "Installed: Office" & vbLf, parser.RichTextBox1.Text.Replace(vbCr, vbLf))
        parser.НайтиНесовсместимыйСофтToolStripMenuItem.PerformClick()
        Pump(300)
        ' Of the three lines, only the installed antivirus line must remain.
        Assert.Equal("Installed: Other Antivirus 2026", parser.RichTextBox1.Text.Trim())
        Stop_Program(form)
    End Sub

    <Fact>
    Public Sub FileVersions_lists_the_product_files_with_versions()
        Install("9")
        Dim form = Start()
        Dim versions = Global.KIS_Tweak_Util_2.My.MyProject.Forms.FileVersions
        versions.Show()
        Pump(300)
        ' A tab must follow each listed path.
        Assert.Contains(Path.Combine(ProductRoot, "avp.exe") & Chr(9), versions.RichTextBox1.Text)
        Assert.Contains(Path.Combine(ProductRoot, "avp.com") & Chr(9), versions.RichTextBox1.Text)
        Assert.Contains("9.0.0.736", versions.RichTextBox1.Text)
        Assert.Contains(Path.Combine(ProductRoot, "avpmain.ppl"), versions.RichTextBox1.Text)
        Assert.Contains(Path.Combine(ProductRoot, "kavbase.dll"), versions.RichTextBox1.Text)
        Stop_Program(form)
    End Sub
End Class
