Public Class FileVersions

    Private Sub FileVersions_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Height and Width include borders and title bar, so the margins keep the box inside the
        ' client area.
        Me.RichTextBox1.Height = Me.Height - 100
        Me.RichTextBox1.Width = Me.Width - 15

    End Sub

    Private Sub FileVersions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' list files with versions
        Dim quantity As Int16
        ' form an array
        Dim names_array As Array = System.IO.Directory.GetFiles(KTU2.ProductRoot, "avp.exe", System.IO.SearchOption.TopDirectoryOnly)
        quantity = names_array.Length
        Dim mytext As String
        Dim x As Int16
        ' iterate
        Dim slash_pos As Int16
        Dim mylen As Int16
        Dim name_length As Int16
        ' With no match, name_length keeps its earlier value and the loop below runs zero times.
        If quantity > 0 Then
            ' The first match is measured.
            mytext = names_array(0)

            mytext = StrReverse(mytext)
            slash_pos = InStr(mytext, "\")
            mylen = Len(mytext)
            mytext = StrReverse(mytext)
            ' Takes the text after the last backslash, which is the bare file name. For
            ' "C:\P\avp.exe", mylen is 12 and the reversed backslash sits at 8, so Mid starts at
            ' 12 - 8 + 2 = 6 and gives "avp.exe".
            mytext = Mid(mytext, (mylen - slash_pos) + 2, 100)
            name_length = Len(mytext)
        End If

        For x = 1 To quantity

            ' Names of 11 characters or fewer get an extra tab so the version column lines up.
            ' name_length is measured on the first match only.
            If name_length <= 11 Then
                RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9) + Chr(9) + Chr(9))

            Else
                RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9))
            End If

            RichTextBox1.AppendText(FileVersionInfo.GetVersionInfo(names_array(x - 1)).FileVersion + Chr(13))
        Next

        ' list files with versions
        ' form an array
        names_array = System.IO.Directory.GetFiles(KTU2.ProductRoot, "avp.com", System.IO.SearchOption.TopDirectoryOnly)
        quantity = names_array.Length
        ' iterate
        If quantity > 0 Then
            mytext = names_array(0)

            mytext = StrReverse(mytext)
            slash_pos = InStr(mytext, "\")
            mylen = Len(mytext)
            mytext = StrReverse(mytext)
            mytext = Mid(mytext, (mylen - slash_pos) + 2, 100)
            name_length = Len(mytext)
        End If

        For x = 1 To quantity

            If name_length <= 11 Then
                RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9) + Chr(9))

            Else
                RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9))
            End If

            RichTextBox1.AppendText(FileVersionInfo.GetVersionInfo(names_array(x - 1)).FileVersion + Chr(13))
        Next

        ' list files with versions
        ' form an array
        names_array = System.IO.Directory.GetFiles(KTU2.ProductRoot, "*.ppl", System.IO.SearchOption.TopDirectoryOnly)
        quantity = names_array.Length
        ' iterate
        For x = 1 To quantity

            ' Plug-ins and libraries always get four tabs, whatever the name length.
            RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9) + Chr(9))

            RichTextBox1.AppendText(FileVersionInfo.GetVersionInfo(names_array(x - 1)).FileVersion + Chr(13))
        Next

        ' list files with versions
        ' form an array
        names_array = System.IO.Directory.GetFiles(KTU2.ProductRoot, "*.dll", System.IO.SearchOption.TopDirectoryOnly)
        quantity = names_array.Length
        ' iterate
        For x = 1 To quantity

            RichTextBox1.AppendText(names_array(x - 1) + Chr(9) + Chr(9) + Chr(9) + Chr(9))

            RichTextBox1.AppendText(FileVersionInfo.GetVersionInfo(names_array(x - 1)).FileVersion + Chr(13))
        Next

    End Sub
End Class
