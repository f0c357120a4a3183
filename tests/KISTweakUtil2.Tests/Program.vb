' Starts the program in the test's own registry (MONO_REGISTRY_PATH and HOME, set per test by
' tests/run), with the suite stand-in of the test's choice, and answers its message boxes.
Public Module Program
    ''' <summary>
    ''' Folder of this test's Windows and suite stand-ins.
    ''' </summary>
    Public ReadOnly Root As String = Environment.GetEnvironmentVariable("KTU_TEST_ROOT")
    Public ProductRoot As String
    ''' <summary>
    ''' Texts of the message boxes that were answered, in order.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Private WithEvents Answerer As Timer

    Public Sub Install(ByVal generation As String, Optional ByVal start As Boolean = False)
        ProductRoot = Global.install.install.Install_Suite(Root, generation)
        If start Then
            Global.install.install.Start_Suite(ProductRoot)
            Wait_For(Function() Process.GetProcessesByName("avp").Length = 2)
        End If
    End Sub

    ''' <summary>
    ''' Starts a process that Mono names name: a copy of its runtime, named so, running the suite
    ''' stand-in's sleeping avp.exe.
    ''' </summary>
    Public Function Start_Named_Process(ByVal name As String) As Process
        Dim host As String = Path.Combine(Root, name)
        File.Copy(Process.GetCurrentProcess().MainModule.FileName, host)
        Process.Start("chmod", "+x """ & host & """").WaitForExit()
        Start_Named_Process = Process.Start(New ProcessStartInfo(host, """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "avp.exe") & """ service") With {.UseShellExecute = False})
        Wait_For(Function() Process.GetProcesses().Any(Function(p) p.Id = Start_Named_Process.Id))
    End Function

    ''' <summary>
    ''' The main form as the program creates it: the default instance that OnCreateMainForm hands
    ''' to the application, shown, with Load run; started in the program's folder or in folder.
    ''' </summary>
    Public Function Start(Optional ByVal folder As String = Nothing) As KTU2
        ChDir(AppDomain.CurrentDomain.BaseDirectory)
        File.Delete("logs.txt")
        If folder IsNot Nothing Then ChDir(folder)
        Answerer = New Timer With {.Interval = 100}
        Answerer.Start()
        Dim form As KTU2 = Global.KIS_Tweak_Util_2.My.MyProject.Forms.KTU2
        form.Show()
        Pump(1000)
        Return form
    End Function

    ''' <summary>
    ''' Ends the program as its tray menu's Exit does.
    ''' </summary>
    Public Sub Stop_Program(ByVal form As KTU2)
        form.TrayToolStripMenuItem.PerformClick()
        Pump(500)
    End Sub

    ''' <summary>
    ''' Raises a control's event as a user's click, hover or mouse-leave does.
    ''' </summary>
    Public Sub Raise(ByVal control As Control, Optional ByVal handler As String = "OnClick")
        control.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(control, {EventArgs.Empty})
        Pump(300)
    End Sub

    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Sub Wait_For(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20)
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > until
            Pump(100)
        Loop
    End Sub

    ''' <summary>
    ''' Puts a folder in the place of logs.txt, so that the program cannot write its log.
    ''' </summary>
    Public Sub Block_Log()
        File.Delete("logs.txt")
        Directory.CreateDirectory("logs.txt")
    End Sub

    ''' <summary>
    ''' Waits until the program's logs.txt holds text.
    ''' </summary>
    Public Sub Wait_For_Log(ByVal text As String)
        Wait_For(Function() File.Exists("logs.txt") AndAlso File.ReadAllText("logs.txt").Contains(text), 30)
        Assert.Contains(text, File.ReadAllText("logs.txt"))
    End Sub

    ''' <summary>
    ''' Closes every message box that is open, with Answer, and keeps its text; accepts a folder or
    ''' file dialog or any other modal window.
    ''' </summary>
    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name = "MessageBoxForm" Then
                Messages.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                box.DialogResult = Answer
            ElseIf box.Modal Then
                ' A folder or file dialog keeps the path that the test set before it opened.
                box.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    ''' <summary>
    ''' The text of one key of the shipped localization file.
    ''' </summary>
    Public Function Caption(ByVal key As String) As String
        For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Skin", "localization.loc"))
            If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
        Next
        Return Nothing
    End Function
End Module
