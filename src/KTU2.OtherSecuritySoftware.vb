Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Imports System.IO
Imports System.ServiceProcess
Imports System.Security.Principal
Imports System.Runtime.InteropServices

Partial Public Class KTU2
    Inherits System.Windows.Forms.Form
#Region "Others AV"
    'Others AV
    Public Sub dowork_Others_AV()
        System.Threading.Thread.Sleep(500)

        Dim str_info As String
        Dim sa_info() As String
        Dim q_info As Long
        Dim a_info As Short
        Dim ka_info As Short
        Dim ka_ki_info As Short
        Dim kb_ki_info As Short
        Dim a_ut_ki_info As Single
        Dim a_fo_ki_info As Double

        Dim k_jk_info As Short
        Dim ss_line, ss1 As String
        Dim y_info As IO.StreamReader
        Dim x_info As IO.StreamReader
        Dim q_ki_info As Short
        Dim sa_line As String
        Dim str As String
        Dim sys_line As String
        Dim sa_tmp() As String
        Dim sys_tmp() As String
        Dim sys_ss() As String
        Dim str_list() As String

        'for processes
        Dim oTheProcesses() As System.Diagnostics.Process
        Dim oTheProcessInfo_proc_mod As System.Diagnostics.Process

        'Helps reading registry and write to registry
        Dim RegMachine As RegistryKey
        RegMachine = Registry.LocalMachine.OpenSubKey("Services", True)

        ' From here on, a statement that throws is skipped and execution resumes at the next
        ' statement, so failures below never reach the caller. The registry open above comes
        ' before this line and can still throw out of the method.
        On Error Resume Next

        Dim str_unsysinfo As String

        str_unsysinfo = ""

        ' GetDevices returns kernel and file-system drivers and GetServices returns the other
        ' services. The two loops therefore see separate sets, and a driver is only caught by the
        ' device loop.
        ' Both start empty: where the lists cannot be had (GetDevices and GetServices throw on
        ' Linux), the loops below then have nothing to look at.
        Dim arrDevices() As ServiceProcess.ServiceController = {}
        Dim arrServices() As ServiceProcess.ServiceController = {}

        'This array holds all the devices
        arrDevices = ServiceProcess.ServiceController.GetDevices()

        'This array holds all the services
        arrServices = ServiceProcess.ServiceController.GetServices()


        '----------------------------------------------------------------------
        For Each sdc As ServiceProcess.ServiceController In arrDevices

            'Symantec
            If sdc.DisplayName.ToString.ToLower Like "*symantec*" Then
                ' Branches are tested in order and only the first match runs, so each device is
                ' counted and listed at most once. A narrower pattern placed after a broader one
                ' that also matches it never fires, so order matters when adding patterns.
                k_jk_info += 1
                ' Entry layout is the service type name (for example KernelDriver), then the
                ' display name, then the service name, each ended by vbCr, with one empty line
                ' between entries.
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec core lc*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString Like "*SYMTDI*" Then
                ' This pattern is applied to the display name without ToLower, so under the
                ' default Option Compare Binary only this exact case matches. The same holds for
                ' the other patterns here that skip ToLower.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Eset
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset*" AndAlso Not (sdc.DisplayName.ToString.ToLower Like "*esettings service*") Then
                ' A plain "*eset*" would also match "esettings service", which contains "eset" as
                ' a substring. The Not clause keeps that one out.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*nod32*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*epfw*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset personal firewall*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset service*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eset http server*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*easdrv*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*eamon*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Avira
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avira*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*permanent protection against*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avfw packet filter miniport*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avfwot*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*avgntflt*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Comodo
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security helper service*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'trend micro
            ElseIf sdc.DisplayName.ToString.ToLower Like "*trend micro*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'Dr.Web
            ElseIf sdc.DisplayName.ToString Like "*Dr.Web*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString Like "*DrWeb*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'agnitum
            ElseIf sdc.DisplayName.ToString.ToLower Like "*agnitum firewall driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr


                'Sandboxcontrol
            ElseIf sdc.DisplayName.ToString Like "*SandBox*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'VBox BXSVC for AV protection
            ElseIf sdc.DisplayName.ToString Like "*VBEngNT*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'AVG
            ElseIf sdc.DisplayName.ToString Like "*AVG *" Then
                ' "*AVG *" needs a space after AVG, so "AVG Firewall" matches and "AVGIDSAgent"
                ' does not.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'BDFM
            ElseIf sdc.DisplayName.ToString = "BDFM" Then
                ' Plain = compares the whole display name, so it must be exactly BDFM, including
                ' case.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString Like "*BitDefender*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "bdfsfltr" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "bdftdif" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "BDSelfPr" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

            ElseIf sdc.DisplayName.ToString = "BDVEDISK" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr

                'panda
            ElseIf sdc.DisplayName.ToString.ToLower Like "*panda *" Then
                ' The trailing space is part of the pattern, so "panda security" matches and
                ' "pandasvc" alone does not.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
                'Dr Web
            ElseIf sdc.DisplayName.ToString Like "*SpIDer Guard *" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & sdc.ServiceType.ToString & vbCr & sdc.DisplayName.ToString & vbCr & sdc.ServiceName.ToString & vbCr & vbCr
            End If

        Next

        '--------------------------------------------------------------------------
        'for services

        For Each ss As ServiceProcess.ServiceController In arrServices

            'Symantec
            If ss.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                ' This uses the same first-match rule and entry layout as the device loop above.
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*symantec network security intermediate filter driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString Like "*SYMTDI*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString.ToLower Like "*eset*" AndAlso Not (ss.DisplayName.ToString.ToLower Like "*esettings service*") Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*nod32*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*epfw*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset personal firewall*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset service*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eset http server*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*easdrv*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*eamon*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Avira
            ElseIf ss.DisplayName.ToString.ToLower Like "*avira*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*permanent protection against*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avfw packet filter miniport*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avfwot*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*avgntflt*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Comodo
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security helper service*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString.ToLower Like "*comodo internet security sandbox driver*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'AVG
            ElseIf ss.DisplayName.ToString Like "*AVG *" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            ElseIf ss.DisplayName.ToString Like "*AVG8 *" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'BDFM
            ElseIf ss.DisplayName.ToString = "BDFM" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString Like "*BitDefender*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "bdfsfltr" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "bdftdif" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "BDSelfPr" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString = "BDVEDISK" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'panda
            ElseIf ss.DisplayName.ToString.ToLower Like "*panda *" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'trend micro
            ElseIf ss.DisplayName.ToString.ToLower Like "*trend micro*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
                'Dr. Web
            ElseIf ss.DisplayName.ToString Like "*SpIDer Guard *" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

                'Dr.Web
            ElseIf ss.DisplayName.ToString Like "*Dr.Web*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr

            ElseIf ss.DisplayName.ToString Like "*DrWeb*" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & ss.ServiceType.ToString & vbCr & ss.DisplayName.ToString & vbCr & ss.ServiceName.ToString & vbCr & vbCr
            End If

        Next

        '-----------------------------------------------------------------------
        'for processes

        oTheProcesses = System.Diagnostics.Process.GetProcesses()

        ' Process names are compared whole and carry no .exe extension. These Ifs are independent,
        ' so every running instance of a listed program adds its own count and entry; two bdagent
        ' processes give two entries.
        For Each oTheProcessInfo_proc_mod In oTheProcesses

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "acs" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "acs" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "op_mon" Then
                k_jk_info += 1
                ' MainModule can throw for processes this one may not open, such as system
                ' processes or ones of another bitness. This whole line is then skipped, so the
                ' count above has risen but no entry is added for that process.
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "op_mon (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "sched" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "sched" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avgnt" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avgnt" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avwebgrd" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avwebgrd" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avesvc" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avesvc" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avmailc" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avmailc" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "avguard" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "avguard" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "cmdagent" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "cmdagent" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "bdagent" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "bdagent (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "seccenter" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "seccenter (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "vsserv" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "vsserv" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "psctrls" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "psctrls (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "pavprsrv" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "pavprsrv (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "apvxdwin" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "apvxdwin (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "psimsvc" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "psimsvc (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "pavfnsvr" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "pavfnsvr (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "ufseagnt" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "ufseagnt (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmproxy" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmproxy" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmpfw" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmpfw" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "tmas_oemon" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "tmas_oemon (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spideragent" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spideragent (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spidergate" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spidergate (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spiderui" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spiderui (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

            If oTheProcessInfo_proc_mod.ProcessName.ToLower = "spiderml" Then
                k_jk_info += 1
                str_unsysinfo = str_unsysinfo & Processes1 & vbCr & "spiderml (" & oTheProcessInfo_proc_mod.MainModule.FileName & ")" & vbCr & vbCr
            End If

        Next

        '---------------------------------------------------------------------
        str_info = ""
        ss_line = ""
        ' An upper bound of 10240 gives slots 0 to 10240. The fill loops start at index 1, so slot
        ' 0 stays empty and at most 10240 names fit.
        sa_tmp = New String(10240) {}
        sa_info = New String(10240) {}
        ss1 = ""
        str = ""
        ' drv_info.txt lines use the same layout, with up to 102400 entries from index 1.
        sys_tmp = New String(102400) {}
        sys_ss = New String(102400) {}
        str_list = New String(10000) {}
        ' The lists are read from the program's folder. Encoding.Default reads the files in the
        ' system ANSI code page.
        x_info = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\incompatible_software.txt", System.Text.Encoding.Default)
        y_info = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\drv_info.txt", System.Text.Encoding.Default)

        ' This first pass only counts lines. The first reader is read through while a_info counts
        ' the lines read, and then the second reader raises q_info the same way. The loop ends
        ' when drv_info.txt reaches its end, and is skipped when a list could not be opened.
        While x_info IsNot Nothing And y_info IsNot Nothing
            If ka_info <> 1 Then
                str_info = x_info.ReadLine()
                If str_info IsNot Nothing Then a_info += 1
                If x_info.EndOfStream = False Then
                    Continue While
                End If
                ka_info = 1
            End If

            If ka_ki_info = 1 Then
                Exit While
            End If
            ss1 = y_info.ReadLine()
            If ss1 IsNot Nothing Then q_info += 1
            If y_info.EndOfStream = True Then
                Exit While
            End If
        End While

        ' ka_ki_info is still 0 here, so both readers are always reopened. The counting pass has
        ' read them to the end, and the arrays below need the lines from the start.
        If ka_ki_info <> 1 Then
            ka_ki_info = 1
            'reset
            x_info.Close()
            y_info.Close()
            x_info = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\incompatible_software.txt", System.Text.Encoding.Default)
            y_info = My.Computer.FileSystem.OpenTextFileReader(ktu_root & "\Parser\Un\drv_info.txt", System.Text.Encoding.Default)
        End If


        'array
        For a_ut_ki_info = 1 To a_info
            ' The Single loop counter is used as an array index. Option Strict Off lets VB convert
            ' it to an integer index implicitly.
            If (Not x_info.EndOfStream) Then
                ss_line = x_info.ReadLine()
                sa_line = ss_line
                sa_info(a_ut_ki_info) = sa_line
            End If
        Next
        x_info.Close()

        ' The Double counter is used as an index the same way. The EndOfStream check stops reading
        ' if the file has fewer lines than counted.
        For a_fo_ki_info = 1 To q_info
            If (Not y_info.EndOfStream) Then
                str = y_info.ReadLine()
                sys_line = str
                sys_ss(a_fo_ki_info) = sys_line
            End If
        Next
        y_info.Close()


        For q_ki_info = 1 To a_info
            ' Each name from incompatible_software.txt is appended directly to drivers with no
            ' separator added. Each line must therefore be a bare file name or a relative path
            ' that fits after that prefix.
            If System.IO.File.Exists(drivers & sa_info(q_ki_info)) Then
                Dim legal As String = ""
                Dim prod As String
                Dim company As String
                Dim description As String
                legal = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & sa_info(q_ki_info)).LegalCopyright.ToLower
                prod = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & sa_info(q_ki_info)).ProductName.ToLower
                company = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & sa_info(q_ki_info)).CompanyName.ToLower
                description = System.Diagnostics.FileVersionInfo.GetVersionInfo(drivers & sa_info(q_ki_info)).FileDescription.ToLower

                For kb_ki_info = 1 To q_info
                    If legal = sys_ss(kb_ki_info) Then
                        k_jk_info += 1
                        ' Driver file entries are a single full path line, unlike the three-line
                        ' service entries above.
                        str_unsysinfo = str_unsysinfo & drivers & sa_info(q_ki_info) & vbCr
                    End If
                Next

            End If
        Next

        ' The balloon and the log get the same list. Nothing is shown when no device, service,
        ' process or driver file matched.
        If k_jk_info > 0 Then
            'Show tray
            NotifyIcon1.ShowBalloonTip(5000, ktu, Un_software_detected1 & vbCr & vbCr & str_unsysinfo, ToolTipIcon.Warning)
            RichTextBox1.AppendText("***********************" & vbCr & Un_software_detected1 & vbCr & vbCr & str_unsysinfo & vbCr)
        End If

    End Sub

#End Region
End Class
