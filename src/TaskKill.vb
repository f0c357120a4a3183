Public Class TaskKill

    Private Sub TaskKill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = KTU2.Processes.Text
        Button1.Text = KTU2.TerminateProcessButtonOK
        Button2.Text = KTU2.TerminateProcessButtonCancel
        list_processes()
    End Sub

    ''' <summary>
    ''' One line a running process, as "name (PID)".
    ''' </summary>
    Sub list_processes()
        ListBox1.Items.Clear()
        For Each pr As Process In Process.GetProcesses()
            Try
                ListBox1.Items.Add(pr.ProcessName & " (" & pr.Id & ")")
            Catch ex As InvalidOperationException
                ' The process ended while the list was made.
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Ends the chosen process once the user says Yes. A process that has ended meanwhile gives
    ''' ProcessNotFound1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Dim item As String = ListBox1.SelectedItem
        Dim name As String = item.Substring(0, item.LastIndexOf(" ("))
        Dim id As Integer = Val(item.Substring(item.LastIndexOf("(") + 1))
        If MessageBox.Show(KTU2.TerminateProcessText1 & " " & name & " " & KTU2.TerminateProcessText2, KTU2.ktu, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Process.GetProcessById(id).Kill()
            Catch ex As Exception
                MessageBox.Show(KTU2.ProcessNotFound1, KTU2.ktu, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            list_processes()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
