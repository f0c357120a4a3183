''' <summary>
''' On load, sets the dialog's title and two-part message from text held by KTU2.
''' </summary>
Public Class low_disk_space_dialog

    Private Sub low_disk_space_dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = KTU2.ktu
        Label1.Text = KTU2.low_disk_space2 & Chr(13) & KTU2.low_disk_space3
    End Sub
End Class
