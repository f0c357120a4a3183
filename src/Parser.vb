' This form shows a text report in a rich text box and picks out its lines that name listed
' software. On load, menu captions and a "nothing found" message are read from key=value lines in
' Skin\parser.loc under ktu_root. The Open item stores the chosen .txt path in file_name, which
' both report commands need; without it they show KTU2.NothingToDo2. One command copies the file
' into the text box on a separate thread. The other matches each report line against names read
' from Parser\Un\soft.txt.
Imports System.IO


Public Class Parser

    Public fileReader As System.IO.StreamReader
    Dim Shared file_data As String
    Dim Shared i As Long
    Public file_name As String
    Dim ktu_root As String = KTU2.ktu_root
    ''' <summary>
    ''' Holds the Found)_Nothing1 text from the localization file, shown when no report line matches
    ''' a name; it stays Nothing if that key is absent.
    ''' </summary>
    Dim uncompatible_software1 As String
    Dim Shared s As Int16 = 1


    Private Sub Parser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The localization file is read with the system default encoding, so its captions must be
        ' saved in that code page.
        fileReader = My.Computer.FileSystem.OpenTextFileReader(ktu_root + "\" + "Skin\parser.loc", System.Text.Encoding.Default)

        Dim line1 As String
        Dim line_strout As String
        Dim j As Int16
        ' Each line is tested against every key with a *key* pattern, so a key found anywhere in
        ' the line counts. The caption is the text after the first "=", up to 300 characters:
        ' "Exit1=Quit" gives InStr 6, and Mid from 7 gives "Quit". A line with no "=" gives 0, so
        ' the whole line is used.
        Do Until fileReader.EndOfStream

            line1 = fileReader.ReadLine()
            If line1 Like "*Malware1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.ПоискВредоностныхПрограммToolStripMenuItem.Text = line_strout
            End If
            If line1 Like "*Uncompotable1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.НайтиНесовсместимыйСофтToolStripMenuItem.Text = line_strout
            End If
            If line1 Like "*Open1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.ОткрытьToolStripMenuItem.Text = line_strout
            End If
            If line1 Like "*Exit1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.ВыходToolStripMenuItem.Text = line_strout
            End If

            If line1 Like "*File1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.ФайлToolStripMenuItem.Text = line_strout
            End If

            If line1 Like "*Run1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)

                Me.ВыполнитьToolStripMenuItem.Text = line_strout
            End If

            If line1 Like "*Found)_Nothing1*" Then
                j = InStr(1, line1, "=")
                line_strout = Mid(line1, j + 1, 300)
                uncompatible_software1 = line_strout
            End If
        Loop

        fileReader.Close()
    End Sub

    Private Sub Parser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        fileReader.Close()
        Me.Dispose()

    End Sub

    Private Sub ПоискВредоностныхПрограммToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ПоискВредоностныхПрограммToolStripMenuItem.Click


        ' The report is read on its own thread so the window keeps responding. The apartment state
        ' must be set before Start, because it cannot change once the thread runs.
        Dim report_thread As Object = New Threading.Thread(AddressOf show_report)

        report_thread.ApartmentState = Threading.ApartmentState.STA


        report_thread.Start()
    End Sub

    Sub show_report()


        ' Both early exits jump to end1, so the cursor is reset to the default even when nothing
        ' was read.
        If file_name = "OpenFileDialog1" Then
            GoTo end1
        End If
        If file_name = "" Then
            MsgBox(KTU2.NothingToDo2)
            GoTo end1
        End If
        ' The report has a reader of its own, closed after the loop. The text box and the cursor
        ' belong to the window's thread and are changed there.
        Dim fileReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(file_name, System.Text.Encoding.Default)
        file_data = ""
        Invoke(Sub() RichTextBox1.Clear())
        Invoke(Sub() Cursor = Cursors.WaitCursor)
        ' The test comes after the read, so one line is always read first. For an empty file
        ' ReadLine returns Nothing, and a single vbCr is appended.
        Do

            file_data = fileReader.ReadLine()
            Invoke(Sub() RichTextBox1.AppendText(file_data + vbCr))

        Loop Until fileReader.EndOfStream
        fileReader.Close()

end1:

        Invoke(Sub() Cursor = Cursors.Default)


    End Sub

    ''' <summary>
    ''' Keeps fixed margins around the text box: a form 600 high and 800 wide gives a box 500 by
    ''' 785.
    ''' </summary>
    Private Sub Parser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        RichTextBox1.Height = Me.Height - 100
        RichTextBox1.Width = Me.Width - 15


    End Sub

    Private Sub ОткрытьToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ОткрытьToolStripMenuItem.Click

        Dim path_o As String

        ' The file dialog can change the current directory, and the relative path
        ' Parser\Un\soft.txt depends on it, so it is saved here and restored after the dialog.
        path_o = CurDir()

        RichTextBox1.Clear()
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Открытие отчета"
        OpenFileDialog1.Filter = "Text Files|*.txt"
        OpenFileDialog1.ShowDialog()
        ' FileName was cleared before the dialog, so cancelling leaves file_name empty and the
        ' later commands show NothingToDo2.
        file_name = OpenFileDialog1.FileName
        Me.Text = "Parser " + file_name

        ChDir(path_o)
    End Sub

    Private Sub ВыходToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ВыходToolStripMenuItem.Click
        Me.Close()

    End Sub


    ''' <summary>
    ''' Runs on every activation and raises opacity by 0.04 in 25 steps. The final assignment sets
    ''' full opacity whether or not the animation ran.
    ''' </summary>
    Private Sub Parser_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim i As Int16

        If KTU2.use_animation = 1 Then
            For i = 1 To 25
                Me.Opacity = Opacity + 0.04
                System.Threading.Thread.Sleep(1)
            Next i
        End If

        Me.Opacity = 1

    End Sub


    Private Sub НайтиНесовсместимыйСофтToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles НайтиНесовсместимыйСофтToolStripMenuItem.Click

        If file_name = "" Then
            MsgBox(KTU2.NothingToDo2)
            GoTo end1
        End If

        Dim ret As Int16 = 0
        Dim lines_count As Int16
        Dim i As Int16
        Dim str1 As String
        Dim fileReader2 As System.IO.StreamReader
        Dim fileReader3 As System.IO.StreamReader

        Dim line1 As String
        Dim line_to_last As String
        Dim file_strout As String
        str1 = ""
        line_to_last = ""

        Dim strings2(1000) As String
        Dim strout As String
        strout = ""
        Dim j As Single

        ' The first pass only counts non-Nothing lines into lines_count. It leaves through RETURN2
        ' once the stream ends, so an empty file gives a count of 0.
        fileReader3 = My.Computer.FileSystem.OpenTextFileReader("Parser\Un\soft.txt", System.Text.Encoding.Default)
        Do

            If ret = 1 Then GoTo RETURN1

            str1 = fileReader3.ReadLine
            If str1 IsNot Nothing Then lines_count += 1
            If fileReader3.EndOfStream Then
                GoTo RETURN2

            End If

        Loop
RETURN2:
        ret = 1

        ' The first pass has consumed the stream, so the file is closed and reopened to read the
        ' names from the start.
        fileReader3.Close()
        fileReader3 = My.Computer.FileSystem.OpenTextFileReader("Parser\Un\soft.txt", System.Text.Encoding.Default)
RETURN1:
        ' Names are stored from index 1 and wrapped as *name*, so Like finds a name anywhere in a
        ' report line: "Foo" becomes "*Foo*" and matches "C:\Foo\run.exe".
        For j = 1 To lines_count
            If Not fileReader3.EndOfStream Then
                line_to_last = fileReader3.ReadLine 'чтение файла по строкам
                line1 = "*" + line_to_last + "*" 'вычисление данного условия
                strings2(j) = line1


            End If

        Next
        fileReader3.Close()
        RichTextBox1.Clear()
        '' start parsing session
        fileReader2 = My.Computer.FileSystem.OpenTextFileReader(file_name, System.Text.Encoding.Default)

        ' Every report line is checked against every pattern without stopping at the first match,
        ' so a line matching two names is appended twice.
        Do

            If fileReader2.EndOfStream Then Exit Do
            file_strout = fileReader2.ReadLine 'чтение файла по строкам

            For i = 1 To lines_count

                If file_strout Like strings2(i) Then
                    strout = strout + file_strout + vbCr
                End If
            Next
        Loop
        fileReader2.Close()
        ' With no match, the message is shown and the text box stays cleared from the step above.
        If strout = "" Then
            MsgBox(uncompatible_software1)
            GoTo end1
        End If
        RichTextBox1.AppendText(strout)
        strout = ""
end1:

    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub
End Class
