Public Class performance_wizzard

    ''' <summary>
    ''' Step 2: the advice of the same score band that LinkLabel5_LinkClicked used for step 1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If KTU2.index > 1.3 Then
            Label2.Text = KTU2.PerformanceWizzard2_1
        ElseIf KTU2.index >= 0.55 Then
            Label2.Text = KTU2.PerformanceWizzard2_2
        Else
            Label2.Text = KTU2.PerformanceWizzard2_3
        End If
        Panel1.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
