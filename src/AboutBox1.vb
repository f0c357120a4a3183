' Shows an About dialog whose labels come from the assembly's metadata, with the description
' replaced by fixed credits text and a logo read from the skin folder. When KTU2.use_animation is
' 1, the form fades in each time it is activated, and on closing it cross-fades with the KTU2
' form. FormClosing and Deactivate share the closing_ flag, so the fade on deactivation is skipped
' while the form is closing.
Imports System.Threading


Public NotInheritable Class AboutBox1

    ''' <summary>
    ''' Set to 1 by FormClosing and cleared by Deactivate, so that a deactivation during closing
    ''' does no fade.
    ''' </summary>
    Public closing_ As Short

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name without its extension.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        ' This replaces the assembly description that was assigned just above.
        Me.TextBoxDescription.Text = "KIS Tweak Util - is a free little tweaking utilities. Designed for Kaspersky AntiVirus series 8. Special thanks to Tester One aka HELPER, Tester Two, Tester Three, Tester Four, Tester Five, Tester Six (English translation), Tester Seven, Tester Eight, Tester Nine, Tester Ten (Russian help), Tester Eleven, Tester Twelve (Polish translation), Tester Thirteen (Bulgarian translation), Tester Fourteen, and other KIS/KAV developers and testers."
        ' Read through the file system rather than PictureBox.Load: under Mono, Image.FromFile hands the
        ' path to libgdiplus, which finds no file behind a path with backslashes.
        LogoPictureBox.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(KTU2.ktu_root + "\skin\Images\KTU.png")))
        LogoPictureBox.Image.RotateFlip(Drawing.RotateFlipType.Rotate270FlipNone)
    End Sub

    Private Sub AboutBox1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        closing_ = 1
        ' Fifty steps of 0.02 add 1.0 to KTU2's opacity and take 1.0 from this form's, which
        ' blocks the UI thread while it runs.
        If KTU2.use_animation = 1 Then

            Dim a As Short
            For a = 1 To 50
                KTU2.Opacity = KTU2.Opacity + 0.02
                Opacity = Opacity - 0.02
                Thread.Sleep(1)
                Me.Refresh()

            Next

        End If
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub AboutBox1_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim a As Short

        If KTU2.use_animation = 1 Then
            ' Starting at 0, fifty steps of 0.02 reach 1.0.
            Opacity = 0
            For a = 1 To 50
                Opacity = Opacity + 0.02
                Thread.Sleep(1)
                Me.Refresh()

            Next
        End If
        ' This pins opacity at exactly 1 after any floating-point drift, and also when animation
        ' is off.
        Opacity = 1
    End Sub

    Private Sub AboutBox1_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

        ' This fade runs whatever use_animation is set to, and 45 steps of 0.02 take the opacity
        ' from 1 down to 0.1.
        If closing_ <> 1 Then
            Opacity = 1
            Dim a As Short
            For a = 1 To 45
                Opacity = Opacity - 0.02
                Thread.Sleep(10)
                Me.Refresh()

            Next

            Opacity = 0.1
        End If
        closing_ = 0
    End Sub
End Class
