' Stand-in for the antivirus suite's GUI automation class (COM ProgId AVPGUI.Controller). There is
' no COM here: CreateObject finds this class of the program by its ProgId. DoCommand would open the
' named page of the suite's settings window; as a stand-in it reports the command it was given.
Namespace AVPGUI
    <System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ProgId("AVPGUI.Controller")>
    Public Class Controller
        Public Shared LastCommand As String

        Public Sub DoCommand(ByVal command As String)
            LastCommand = command
            Console.WriteLine("AVPGUI.Controller: " & command)
        End Sub
    End Class
End Namespace
